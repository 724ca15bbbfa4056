<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlProbe
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlDigitalProbe As System.Windows.Forms.Panel
    Friend WithEvents pnlAnalogProbe As System.Windows.Forms.Panel
    Friend WithEvents pnlPressureProbe As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblProbeType As System.Windows.Forms.Label
    Friend WithEvents cbProbeType As System.Windows.Forms.ComboBox
    Friend WithEvents txtProbeName As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureConst As System.Windows.Forms.Label
    Friend WithEvents lblLowAlert As System.Windows.Forms.Label
    Friend WithEvents lblHighAlert As System.Windows.Forms.Label
    Friend WithEvents lblHysterese As System.Windows.Forms.Label
    Friend WithEvents ckbAlertCalc As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAlertTemp As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAlertHumi As System.Windows.Forms.CheckBox
    Friend WithEvents txtCalcHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtTempHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtHumiHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtTempHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtHumiHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtCalcLow As System.Windows.Forms.TextBox
    Friend WithEvents txtTempLow As System.Windows.Forms.TextBox
    Friend WithEvents txtHumiLow As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureSource As System.Windows.Forms.Label
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents cbPressureSource As System.Windows.Forms.ComboBox
    Friend WithEvents cbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents txtPressureConst As System.Windows.Forms.TextBox
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
    Friend WithEvents lblAdjustTxt As System.Windows.Forms.Label
    Friend WithEvents lblSnrVersion As System.Windows.Forms.Label
    Friend WithEvents lblSnrVersionTxt As System.Windows.Forms.Label
    Friend WithEvents lblProbeNameD As System.Windows.Forms.Label
    Friend WithEvents txtProbeNameP As System.Windows.Forms.TextBox
    Friend WithEvents lblProbeNameP As System.Windows.Forms.Label
    Friend WithEvents lblPressureLow As System.Windows.Forms.Label
    Friend WithEvents lblPressureHigh As System.Windows.Forms.Label
    Friend WithEvents lblPressureHysterese As System.Windows.Forms.Label
    Friend WithEvents ckbAlertP As System.Windows.Forms.CheckBox
    Friend WithEvents lblVoltageRangeP As System.Windows.Forms.Label
    Friend WithEvents lblUniRangeP As System.Windows.Forms.Label
    Friend WithEvents txtVoltageRangeLowP As System.Windows.Forms.TextBox
    Friend WithEvents txtVoltageRangeHighP As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitRangeLowP As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitRangeHighP As System.Windows.Forms.TextBox
    Friend WithEvents cbSetupTimeP As System.Windows.Forms.ComboBox
    Friend WithEvents lblSetupTimeP As System.Windows.Forms.Label
    Friend WithEvents cbUnitPressure As System.Windows.Forms.ComboBox
    Friend WithEvents txtPressureHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtPressureHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtPressureLow As System.Windows.Forms.TextBox
    Friend WithEvents cbSetupTimeA As System.Windows.Forms.ComboBox
    Friend WithEvents txtUnitA As System.Windows.Forms.TextBox
    Friend WithEvents txtVoltageRangeLowA As System.Windows.Forms.TextBox
    Friend WithEvents lblSetupTimeA As System.Windows.Forms.Label
    Friend WithEvents lblUnitA As System.Windows.Forms.Label
    Friend WithEvents txtUnitRangeHighA As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitRangeLowA As System.Windows.Forms.TextBox
    Friend WithEvents txtVoltageRangeHighA As System.Windows.Forms.TextBox
    Friend WithEvents lblVoltageRangeA As System.Windows.Forms.Label
    Friend WithEvents txtProbeNameA As System.Windows.Forms.TextBox
    Friend WithEvents lblProbeNameA As System.Windows.Forms.Label
    Friend WithEvents lblAnalogLow As System.Windows.Forms.Label
    Friend WithEvents lblAnalogHigh As System.Windows.Forms.Label
    Friend WithEvents lblAnalogHysterese As System.Windows.Forms.Label
    Friend WithEvents ckbAlertA As System.Windows.Forms.CheckBox
    Friend WithEvents txtAnalogHysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogLow As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitRangeA As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPressureUnit As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlPt100 As System.Windows.Forms.Panel
    Friend WithEvents txtProbeNameT As System.Windows.Forms.TextBox
    Friend WithEvents lblProbeNameT As System.Windows.Forms.Label
    Friend WithEvents lblPt100Low As System.Windows.Forms.Label
    Friend WithEvents lblPT100High As System.Windows.Forms.Label
    Friend WithEvents lblPT100Hysterese As System.Windows.Forms.Label
    Friend WithEvents ckbAlertT As System.Windows.Forms.CheckBox
    Friend WithEvents txtPt100Hysterese As System.Windows.Forms.TextBox
    Friend WithEvents txtPt100High As System.Windows.Forms.TextBox
    Friend WithEvents txtPt100Low As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblProbeType = New System.Windows.Forms.Label
        Me.cbProbeType = New System.Windows.Forms.ComboBox
        Me.pnlDigitalProbe = New System.Windows.Forms.Panel
        Me.txtProbeName = New System.Windows.Forms.TextBox
        Me.lblProbeNameD = New System.Windows.Forms.Label
        Me.lblPressureConst = New System.Windows.Forms.Label
        Me.lblLowAlert = New System.Windows.Forms.Label
        Me.lblHighAlert = New System.Windows.Forms.Label
        Me.lblHysterese = New System.Windows.Forms.Label
        Me.ckbAlertCalc = New System.Windows.Forms.CheckBox
        Me.ckbAlertTemp = New System.Windows.Forms.CheckBox
        Me.ckbAlertHumi = New System.Windows.Forms.CheckBox
        Me.txtCalcHysterese = New System.Windows.Forms.TextBox
        Me.txtTempHysterese = New System.Windows.Forms.TextBox
        Me.txtHumiHysterese = New System.Windows.Forms.TextBox
        Me.txtCalcHigh = New System.Windows.Forms.TextBox
        Me.txtTempHigh = New System.Windows.Forms.TextBox
        Me.txtHumiHigh = New System.Windows.Forms.TextBox
        Me.txtCalcLow = New System.Windows.Forms.TextBox
        Me.txtTempLow = New System.Windows.Forms.TextBox
        Me.txtHumiLow = New System.Windows.Forms.TextBox
        Me.lblPressureSource = New System.Windows.Forms.Label
        Me.lblCalc = New System.Windows.Forms.Label
        Me.cbPressureSource = New System.Windows.Forms.ComboBox
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.txtPressureConst = New System.Windows.Forms.TextBox
        Me.lblAdjustTxt = New System.Windows.Forms.Label
        Me.lblSnrVersion = New System.Windows.Forms.Label
        Me.lblSnrVersionTxt = New System.Windows.Forms.Label
        Me.lblAdjust = New System.Windows.Forms.Label
        Me.pnlAnalogProbe = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbSetupTimeA = New System.Windows.Forms.ComboBox
        Me.txtUnitA = New System.Windows.Forms.TextBox
        Me.txtVoltageRangeLowA = New System.Windows.Forms.TextBox
        Me.lblSetupTimeA = New System.Windows.Forms.Label
        Me.lblUnitA = New System.Windows.Forms.Label
        Me.txtUnitRangeHighA = New System.Windows.Forms.TextBox
        Me.txtUnitRangeLowA = New System.Windows.Forms.TextBox
        Me.txtVoltageRangeHighA = New System.Windows.Forms.TextBox
        Me.lblVoltageRangeA = New System.Windows.Forms.Label
        Me.txtProbeNameA = New System.Windows.Forms.TextBox
        Me.lblProbeNameA = New System.Windows.Forms.Label
        Me.lblAnalogLow = New System.Windows.Forms.Label
        Me.lblAnalogHigh = New System.Windows.Forms.Label
        Me.lblAnalogHysterese = New System.Windows.Forms.Label
        Me.ckbAlertA = New System.Windows.Forms.CheckBox
        Me.txtAnalogHysterese = New System.Windows.Forms.TextBox
        Me.txtAnalogHigh = New System.Windows.Forms.TextBox
        Me.txtAnalogLow = New System.Windows.Forms.TextBox
        Me.lblUnitRangeA = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.pnlPressureProbe = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbUnitPressure = New System.Windows.Forms.ComboBox
        Me.cbSetupTimeP = New System.Windows.Forms.ComboBox
        Me.txtVoltageRangeLowP = New System.Windows.Forms.TextBox
        Me.lblSetupTimeP = New System.Windows.Forms.Label
        Me.lblPressureUnit = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtUnitRangeHighP = New System.Windows.Forms.TextBox
        Me.txtUnitRangeLowP = New System.Windows.Forms.TextBox
        Me.txtVoltageRangeHighP = New System.Windows.Forms.TextBox
        Me.lblVoltageRangeP = New System.Windows.Forms.Label
        Me.txtProbeNameP = New System.Windows.Forms.TextBox
        Me.lblProbeNameP = New System.Windows.Forms.Label
        Me.lblPressureLow = New System.Windows.Forms.Label
        Me.lblPressureHigh = New System.Windows.Forms.Label
        Me.lblPressureHysterese = New System.Windows.Forms.Label
        Me.ckbAlertP = New System.Windows.Forms.CheckBox
        Me.txtPressureHysterese = New System.Windows.Forms.TextBox
        Me.txtPressureHigh = New System.Windows.Forms.TextBox
        Me.txtPressureLow = New System.Windows.Forms.TextBox
        Me.lblUniRangeP = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlPt100 = New System.Windows.Forms.Panel
        Me.txtProbeNameT = New System.Windows.Forms.TextBox
        Me.lblProbeNameT = New System.Windows.Forms.Label
        Me.lblPt100Low = New System.Windows.Forms.Label
        Me.lblPT100High = New System.Windows.Forms.Label
        Me.lblPT100Hysterese = New System.Windows.Forms.Label
        Me.ckbAlertT = New System.Windows.Forms.CheckBox
        Me.txtPt100Hysterese = New System.Windows.Forms.TextBox
        Me.txtPt100High = New System.Windows.Forms.TextBox
        Me.txtPt100Low = New System.Windows.Forms.TextBox
        Me.pnlDigitalProbe.SuspendLayout()
        Me.pnlAnalogProbe.SuspendLayout()
        Me.pnlPressureProbe.SuspendLayout()
        Me.pnlPt100.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProbeType
        '
        Me.lblProbeType.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeType.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeType.Location = New System.Drawing.Point(16, 15)
        Me.lblProbeType.Name = "lblProbeType"
        Me.lblProbeType.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeType.TabIndex = 151
        Me.lblProbeType.Text = "xFühlertype"
        '
        'cbProbeType
        '
        Me.cbProbeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProbeType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProbeType.Items.AddRange(New Object() {"xDigital Probe", "xAnalog Probe", "xPressure Probe"})
        Me.cbProbeType.Location = New System.Drawing.Point(144, 12)
        Me.cbProbeType.Name = "cbProbeType"
        Me.cbProbeType.Size = New System.Drawing.Size(232, 23)
        Me.cbProbeType.TabIndex = 164
        '
        'pnlDigitalProbe
        '
        Me.pnlDigitalProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlDigitalProbe.Controls.Add(Me.txtProbeName)
        Me.pnlDigitalProbe.Controls.Add(Me.lblProbeNameD)
        Me.pnlDigitalProbe.Controls.Add(Me.lblPressureConst)
        Me.pnlDigitalProbe.Controls.Add(Me.lblLowAlert)
        Me.pnlDigitalProbe.Controls.Add(Me.lblHighAlert)
        Me.pnlDigitalProbe.Controls.Add(Me.lblHysterese)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbAlertCalc)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbAlertTemp)
        Me.pnlDigitalProbe.Controls.Add(Me.ckbAlertHumi)
        Me.pnlDigitalProbe.Controls.Add(Me.txtCalcHysterese)
        Me.pnlDigitalProbe.Controls.Add(Me.txtTempHysterese)
        Me.pnlDigitalProbe.Controls.Add(Me.txtHumiHysterese)
        Me.pnlDigitalProbe.Controls.Add(Me.txtCalcHigh)
        Me.pnlDigitalProbe.Controls.Add(Me.txtTempHigh)
        Me.pnlDigitalProbe.Controls.Add(Me.txtHumiHigh)
        Me.pnlDigitalProbe.Controls.Add(Me.txtCalcLow)
        Me.pnlDigitalProbe.Controls.Add(Me.txtTempLow)
        Me.pnlDigitalProbe.Controls.Add(Me.txtHumiLow)
        Me.pnlDigitalProbe.Controls.Add(Me.lblPressureSource)
        Me.pnlDigitalProbe.Controls.Add(Me.lblCalc)
        Me.pnlDigitalProbe.Controls.Add(Me.cbPressureSource)
        Me.pnlDigitalProbe.Controls.Add(Me.cbCalc)
        Me.pnlDigitalProbe.Controls.Add(Me.txtPressureConst)
        Me.pnlDigitalProbe.Controls.Add(Me.lblAdjustTxt)
        Me.pnlDigitalProbe.Controls.Add(Me.lblSnrVersion)
        Me.pnlDigitalProbe.Controls.Add(Me.lblSnrVersionTxt)
        Me.pnlDigitalProbe.Controls.Add(Me.lblAdjust)
        Me.pnlDigitalProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlDigitalProbe.Name = "pnlDigitalProbe"
        Me.pnlDigitalProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlDigitalProbe.TabIndex = 165
        '
        'txtProbeName
        '
        Me.txtProbeName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeName.Location = New System.Drawing.Point(136, 40)
        Me.txtProbeName.MaxLength = 12
        Me.txtProbeName.Name = "txtProbeName"
        Me.txtProbeName.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeName.TabIndex = 164
        Me.txtProbeName.Text = ""
        '
        'lblProbeNameD
        '
        Me.lblProbeNameD.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeNameD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeNameD.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeNameD.Location = New System.Drawing.Point(8, 43)
        Me.lblProbeNameD.Name = "lblProbeNameD"
        Me.lblProbeNameD.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeNameD.TabIndex = 190
        Me.lblProbeNameD.Text = "xFühler Name"
        '
        'lblPressureConst
        '
        Me.lblPressureConst.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureConst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureConst.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureConst.Location = New System.Drawing.Point(8, 114)
        Me.lblPressureConst.Name = "lblPressureConst"
        Me.lblPressureConst.Size = New System.Drawing.Size(128, 16)
        Me.lblPressureConst.TabIndex = 189
        Me.lblPressureConst.Text = "xDruck Konstante"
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
        'ckbAlertCalc
        '
        Me.ckbAlertCalc.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertCalc.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertCalc.Location = New System.Drawing.Point(16, 201)
        Me.ckbAlertCalc.Name = "ckbAlertCalc"
        Me.ckbAlertCalc.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertCalc.TabIndex = 176
        Me.ckbAlertCalc.Text = "xBerechnung"
        '
        'ckbAlertTemp
        '
        Me.ckbAlertTemp.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertTemp.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertTemp.Location = New System.Drawing.Point(16, 177)
        Me.ckbAlertTemp.Name = "ckbAlertTemp"
        Me.ckbAlertTemp.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertTemp.TabIndex = 172
        Me.ckbAlertTemp.Text = "xTemperatur"
        '
        'ckbAlertHumi
        '
        Me.ckbAlertHumi.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertHumi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertHumi.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertHumi.Location = New System.Drawing.Point(16, 153)
        Me.ckbAlertHumi.Name = "ckbAlertHumi"
        Me.ckbAlertHumi.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertHumi.TabIndex = 168
        Me.ckbAlertHumi.Text = "xFeuchte"
        '
        'txtCalcHysterese
        '
        Me.txtCalcHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHysterese.Location = New System.Drawing.Point(296, 200)
        Me.txtCalcHysterese.MaxLength = 4
        Me.txtCalcHysterese.Name = "txtCalcHysterese"
        Me.txtCalcHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHysterese.TabIndex = 179
        Me.txtCalcHysterese.Text = "0"
        '
        'txtTempHysterese
        '
        Me.txtTempHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHysterese.Location = New System.Drawing.Point(296, 176)
        Me.txtTempHysterese.MaxLength = 4
        Me.txtTempHysterese.Name = "txtTempHysterese"
        Me.txtTempHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHysterese.TabIndex = 175
        Me.txtTempHysterese.Text = "0"
        '
        'txtHumiHysterese
        '
        Me.txtHumiHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHysterese.Location = New System.Drawing.Point(296, 152)
        Me.txtHumiHysterese.MaxLength = 4
        Me.txtHumiHysterese.Name = "txtHumiHysterese"
        Me.txtHumiHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHysterese.TabIndex = 171
        Me.txtHumiHysterese.Text = "0"
        '
        'txtCalcHigh
        '
        Me.txtCalcHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcHigh.Location = New System.Drawing.Point(216, 200)
        Me.txtCalcHigh.MaxLength = 6
        Me.txtCalcHigh.Name = "txtCalcHigh"
        Me.txtCalcHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcHigh.TabIndex = 178
        Me.txtCalcHigh.Text = "0"
        '
        'txtTempHigh
        '
        Me.txtTempHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempHigh.Location = New System.Drawing.Point(216, 176)
        Me.txtTempHigh.MaxLength = 6
        Me.txtTempHigh.Name = "txtTempHigh"
        Me.txtTempHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtTempHigh.TabIndex = 174
        Me.txtTempHigh.Text = "0"
        '
        'txtHumiHigh
        '
        Me.txtHumiHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiHigh.Location = New System.Drawing.Point(216, 152)
        Me.txtHumiHigh.MaxLength = 6
        Me.txtHumiHigh.Name = "txtHumiHigh"
        Me.txtHumiHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiHigh.TabIndex = 170
        Me.txtHumiHigh.Text = "0"
        '
        'txtCalcLow
        '
        Me.txtCalcLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalcLow.Location = New System.Drawing.Point(136, 200)
        Me.txtCalcLow.MaxLength = 6
        Me.txtCalcLow.Name = "txtCalcLow"
        Me.txtCalcLow.Size = New System.Drawing.Size(56, 22)
        Me.txtCalcLow.TabIndex = 177
        Me.txtCalcLow.Text = "0"
        '
        'txtTempLow
        '
        Me.txtTempLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempLow.Location = New System.Drawing.Point(136, 176)
        Me.txtTempLow.MaxLength = 6
        Me.txtTempLow.Name = "txtTempLow"
        Me.txtTempLow.Size = New System.Drawing.Size(56, 22)
        Me.txtTempLow.TabIndex = 173
        Me.txtTempLow.Text = "0"
        '
        'txtHumiLow
        '
        Me.txtHumiLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumiLow.Location = New System.Drawing.Point(136, 152)
        Me.txtHumiLow.MaxLength = 6
        Me.txtHumiLow.Name = "txtHumiLow"
        Me.txtHumiLow.Size = New System.Drawing.Size(56, 22)
        Me.txtHumiLow.TabIndex = 169
        Me.txtHumiLow.Text = "0"
        '
        'lblPressureSource
        '
        Me.lblPressureSource.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureSource.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureSource.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureSource.Location = New System.Drawing.Point(8, 91)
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
        Me.lblCalc.Location = New System.Drawing.Point(8, 67)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(128, 16)
        Me.lblCalc.TabIndex = 184
        Me.lblCalc.Text = "xBerechnung"
        '
        'cbPressureSource
        '
        Me.cbPressureSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPressureSource.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPressureSource.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.cbPressureSource.Location = New System.Drawing.Point(136, 88)
        Me.cbPressureSource.Name = "cbPressureSource"
        Me.cbPressureSource.Size = New System.Drawing.Size(232, 23)
        Me.cbPressureSource.TabIndex = 166
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalc.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc.Location = New System.Drawing.Point(136, 64)
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(232, 23)
        Me.cbCalc.TabIndex = 165
        '
        'txtPressureConst
        '
        Me.txtPressureConst.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPressureConst.Location = New System.Drawing.Point(136, 112)
        Me.txtPressureConst.MaxLength = 8
        Me.txtPressureConst.Name = "txtPressureConst"
        Me.txtPressureConst.Size = New System.Drawing.Size(70, 21)
        Me.txtPressureConst.TabIndex = 167
        Me.txtPressureConst.Text = "1013.25"
        '
        'lblAdjustTxt
        '
        Me.lblAdjustTxt.BackColor = System.Drawing.Color.Transparent
        Me.lblAdjustTxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustTxt.ForeColor = System.Drawing.Color.Navy
        Me.lblAdjustTxt.Location = New System.Drawing.Point(8, 20)
        Me.lblAdjustTxt.Name = "lblAdjustTxt"
        Me.lblAdjustTxt.Size = New System.Drawing.Size(128, 16)
        Me.lblAdjustTxt.TabIndex = 182
        Me.lblAdjustTxt.Text = "xletzte Justierung"
        '
        'lblSnrVersion
        '
        Me.lblSnrVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblSnrVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSnrVersion.ForeColor = System.Drawing.Color.Navy
        Me.lblSnrVersion.Location = New System.Drawing.Point(136, 4)
        Me.lblSnrVersion.Name = "lblSnrVersion"
        Me.lblSnrVersion.Size = New System.Drawing.Size(232, 18)
        Me.lblSnrVersion.TabIndex = 181
        Me.lblSnrVersion.Text = "x124569 / 2.0c"
        '
        'lblSnrVersionTxt
        '
        Me.lblSnrVersionTxt.BackColor = System.Drawing.Color.Transparent
        Me.lblSnrVersionTxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSnrVersionTxt.ForeColor = System.Drawing.Color.Navy
        Me.lblSnrVersionTxt.Location = New System.Drawing.Point(8, 4)
        Me.lblSnrVersionTxt.Name = "lblSnrVersionTxt"
        Me.lblSnrVersionTxt.Size = New System.Drawing.Size(128, 16)
        Me.lblSnrVersionTxt.TabIndex = 180
        Me.lblSnrVersionTxt.Text = "xSNR / Version"
        '
        'lblAdjust
        '
        Me.lblAdjust.BackColor = System.Drawing.Color.Transparent
        Me.lblAdjust.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjust.ForeColor = System.Drawing.Color.Navy
        Me.lblAdjust.Location = New System.Drawing.Point(136, 20)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(232, 18)
        Me.lblAdjust.TabIndex = 183
        Me.lblAdjust.Text = "x25.11.2002"
        '
        'pnlAnalogProbe
        '
        Me.pnlAnalogProbe.BackColor = System.Drawing.Color.Transparent
        Me.pnlAnalogProbe.Controls.Add(Me.Label2)
        Me.pnlAnalogProbe.Controls.Add(Me.cbSetupTimeA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtUnitA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtVoltageRangeLowA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblSetupTimeA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblUnitA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtUnitRangeHighA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtUnitRangeLowA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtVoltageRangeHighA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblVoltageRangeA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtProbeNameA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblProbeNameA)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogLow)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogHigh)
        Me.pnlAnalogProbe.Controls.Add(Me.lblAnalogHysterese)
        Me.pnlAnalogProbe.Controls.Add(Me.ckbAlertA)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAnalogHysterese)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAnalogHigh)
        Me.pnlAnalogProbe.Controls.Add(Me.txtAnalogLow)
        Me.pnlAnalogProbe.Controls.Add(Me.lblUnitRangeA)
        Me.pnlAnalogProbe.Controls.Add(Me.Label32)
        Me.pnlAnalogProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlAnalogProbe.Name = "pnlAnalogProbe"
        Me.pnlAnalogProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlAnalogProbe.TabIndex = 166
        Me.pnlAnalogProbe.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(280, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 233
        Me.Label2.Text = "[mV]"
        '
        'cbSetupTimeA
        '
        Me.cbSetupTimeA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSetupTimeA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSetupTimeA.Items.AddRange(New Object() {"0.1s", "0.2s", "0.5s", "1s", "2s", "3s", ">3s"})
        Me.cbSetupTimeA.Location = New System.Drawing.Point(136, 144)
        Me.cbSetupTimeA.Name = "cbSetupTimeA"
        Me.cbSetupTimeA.Size = New System.Drawing.Size(72, 23)
        Me.cbSetupTimeA.TabIndex = 228
        '
        'txtUnitA
        '
        Me.txtUnitA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitA.Location = New System.Drawing.Point(136, 112)
        Me.txtUnitA.MaxLength = 4
        Me.txtUnitA.Name = "txtUnitA"
        Me.txtUnitA.Size = New System.Drawing.Size(56, 22)
        Me.txtUnitA.TabIndex = 227
        Me.txtUnitA.Text = ""
        '
        'txtVoltageRangeLowA
        '
        Me.txtVoltageRangeLowA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoltageRangeLowA.Location = New System.Drawing.Point(136, 48)
        Me.txtVoltageRangeLowA.MaxLength = 6
        Me.txtVoltageRangeLowA.Name = "txtVoltageRangeLowA"
        Me.txtVoltageRangeLowA.Size = New System.Drawing.Size(56, 22)
        Me.txtVoltageRangeLowA.TabIndex = 223
        Me.txtVoltageRangeLowA.Text = "0"
        '
        'lblSetupTimeA
        '
        Me.lblSetupTimeA.BackColor = System.Drawing.Color.Transparent
        Me.lblSetupTimeA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetupTimeA.ForeColor = System.Drawing.Color.Navy
        Me.lblSetupTimeA.Location = New System.Drawing.Point(8, 147)
        Me.lblSetupTimeA.Name = "lblSetupTimeA"
        Me.lblSetupTimeA.Size = New System.Drawing.Size(128, 16)
        Me.lblSetupTimeA.TabIndex = 232
        Me.lblSetupTimeA.Text = "xVorlaufzeit"
        '
        'lblUnitA
        '
        Me.lblUnitA.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnitA.ForeColor = System.Drawing.Color.Navy
        Me.lblUnitA.Location = New System.Drawing.Point(8, 115)
        Me.lblUnitA.Name = "lblUnitA"
        Me.lblUnitA.Size = New System.Drawing.Size(128, 16)
        Me.lblUnitA.TabIndex = 231
        Me.lblUnitA.Text = "xEinheit"
        '
        'txtUnitRangeHighA
        '
        Me.txtUnitRangeHighA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitRangeHighA.Location = New System.Drawing.Point(216, 80)
        Me.txtUnitRangeHighA.MaxLength = 6
        Me.txtUnitRangeHighA.Name = "txtUnitRangeHighA"
        Me.txtUnitRangeHighA.Size = New System.Drawing.Size(56, 22)
        Me.txtUnitRangeHighA.TabIndex = 226
        Me.txtUnitRangeHighA.Text = "100"
        '
        'txtUnitRangeLowA
        '
        Me.txtUnitRangeLowA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitRangeLowA.Location = New System.Drawing.Point(136, 80)
        Me.txtUnitRangeLowA.MaxLength = 6
        Me.txtUnitRangeLowA.Name = "txtUnitRangeLowA"
        Me.txtUnitRangeLowA.Size = New System.Drawing.Size(56, 22)
        Me.txtUnitRangeLowA.TabIndex = 225
        Me.txtUnitRangeLowA.Text = "0"
        '
        'txtVoltageRangeHighA
        '
        Me.txtVoltageRangeHighA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoltageRangeHighA.Location = New System.Drawing.Point(216, 48)
        Me.txtVoltageRangeHighA.MaxLength = 6
        Me.txtVoltageRangeHighA.Name = "txtVoltageRangeHighA"
        Me.txtVoltageRangeHighA.Size = New System.Drawing.Size(56, 22)
        Me.txtVoltageRangeHighA.TabIndex = 224
        Me.txtVoltageRangeHighA.Text = "1000"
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
        Me.lblVoltageRangeA.Text = "xSpannungsbereich"
        '
        'txtProbeNameA
        '
        Me.txtProbeNameA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeNameA.Location = New System.Drawing.Point(136, 16)
        Me.txtProbeNameA.MaxLength = 12
        Me.txtProbeNameA.Name = "txtProbeNameA"
        Me.txtProbeNameA.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeNameA.TabIndex = 212
        Me.txtProbeNameA.Text = ""
        '
        'lblProbeNameA
        '
        Me.lblProbeNameA.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeNameA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeNameA.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeNameA.Location = New System.Drawing.Point(8, 19)
        Me.lblProbeNameA.Name = "lblProbeNameA"
        Me.lblProbeNameA.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeNameA.TabIndex = 220
        Me.lblProbeNameA.Text = "xFühler Name"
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
        Me.lblAnalogLow.Text = "xLo-Alarm"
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
        Me.lblAnalogHigh.Text = "xHi-Alarm"
        '
        'lblAnalogHysterese
        '
        Me.lblAnalogHysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblAnalogHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnalogHysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblAnalogHysterese.Location = New System.Drawing.Point(296, 176)
        Me.lblAnalogHysterese.Name = "lblAnalogHysterese"
        Me.lblAnalogHysterese.Size = New System.Drawing.Size(72, 16)
        Me.lblAnalogHysterese.TabIndex = 217
        Me.lblAnalogHysterese.Text = "xHysterese"
        '
        'ckbAlertA
        '
        Me.ckbAlertA.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertA.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertA.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertA.Location = New System.Drawing.Point(16, 193)
        Me.ckbAlertA.Name = "ckbAlertA"
        Me.ckbAlertA.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertA.TabIndex = 213
        Me.ckbAlertA.Text = "xAlarm"
        '
        'txtAnalogHysterese
        '
        Me.txtAnalogHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnalogHysterese.Location = New System.Drawing.Point(296, 192)
        Me.txtAnalogHysterese.MaxLength = 4
        Me.txtAnalogHysterese.Name = "txtAnalogHysterese"
        Me.txtAnalogHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtAnalogHysterese.TabIndex = 216
        Me.txtAnalogHysterese.Text = "0"
        '
        'txtAnalogHigh
        '
        Me.txtAnalogHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnalogHigh.Location = New System.Drawing.Point(216, 192)
        Me.txtAnalogHigh.MaxLength = 6
        Me.txtAnalogHigh.Name = "txtAnalogHigh"
        Me.txtAnalogHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtAnalogHigh.TabIndex = 215
        Me.txtAnalogHigh.Text = "0"
        '
        'txtAnalogLow
        '
        Me.txtAnalogLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnalogLow.Location = New System.Drawing.Point(136, 192)
        Me.txtAnalogLow.MaxLength = 6
        Me.txtAnalogLow.Name = "txtAnalogLow"
        Me.txtAnalogLow.Size = New System.Drawing.Size(56, 22)
        Me.txtAnalogLow.TabIndex = 214
        Me.txtAnalogLow.Text = "0"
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
        Me.lblUnitRangeA.Text = "xWertebereich"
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
        Me.pnlPressureProbe.Controls.Add(Me.Label1)
        Me.pnlPressureProbe.Controls.Add(Me.cbUnitPressure)
        Me.pnlPressureProbe.Controls.Add(Me.cbSetupTimeP)
        Me.pnlPressureProbe.Controls.Add(Me.txtVoltageRangeLowP)
        Me.pnlPressureProbe.Controls.Add(Me.lblSetupTimeP)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureUnit)
        Me.pnlPressureProbe.Controls.Add(Me.Label20)
        Me.pnlPressureProbe.Controls.Add(Me.txtUnitRangeHighP)
        Me.pnlPressureProbe.Controls.Add(Me.txtUnitRangeLowP)
        Me.pnlPressureProbe.Controls.Add(Me.txtVoltageRangeHighP)
        Me.pnlPressureProbe.Controls.Add(Me.lblVoltageRangeP)
        Me.pnlPressureProbe.Controls.Add(Me.txtProbeNameP)
        Me.pnlPressureProbe.Controls.Add(Me.lblProbeNameP)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureLow)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureHigh)
        Me.pnlPressureProbe.Controls.Add(Me.lblPressureHysterese)
        Me.pnlPressureProbe.Controls.Add(Me.ckbAlertP)
        Me.pnlPressureProbe.Controls.Add(Me.txtPressureHysterese)
        Me.pnlPressureProbe.Controls.Add(Me.txtPressureHigh)
        Me.pnlPressureProbe.Controls.Add(Me.txtPressureLow)
        Me.pnlPressureProbe.Controls.Add(Me.lblUniRangeP)
        Me.pnlPressureProbe.Controls.Add(Me.Label19)
        Me.pnlPressureProbe.Location = New System.Drawing.Point(8, 32)
        Me.pnlPressureProbe.Name = "pnlPressureProbe"
        Me.pnlPressureProbe.Size = New System.Drawing.Size(384, 228)
        Me.pnlPressureProbe.TabIndex = 167
        Me.pnlPressureProbe.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(280, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 213
        Me.Label1.Text = "[mV]"
        '
        'cbUnitPressure
        '
        Me.cbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnitPressure.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUnitPressure.Items.AddRange(New Object() {"hPa", "inch Hg", "PSI"})
        Me.cbUnitPressure.Location = New System.Drawing.Point(136, 112)
        Me.cbUnitPressure.Name = "cbUnitPressure"
        Me.cbUnitPressure.Size = New System.Drawing.Size(72, 23)
        Me.cbUnitPressure.TabIndex = 212
        '
        'cbSetupTimeP
        '
        Me.cbSetupTimeP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSetupTimeP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSetupTimeP.Items.AddRange(New Object() {"0.1s", "0.2s", "0.5s", "1s", "2s", "3s", ">3s"})
        Me.cbSetupTimeP.Location = New System.Drawing.Point(136, 144)
        Me.cbSetupTimeP.Name = "cbSetupTimeP"
        Me.cbSetupTimeP.Size = New System.Drawing.Size(72, 23)
        Me.cbSetupTimeP.TabIndex = 207
        '
        'txtVoltageRangeLowP
        '
        Me.txtVoltageRangeLowP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoltageRangeLowP.Location = New System.Drawing.Point(136, 48)
        Me.txtVoltageRangeLowP.MaxLength = 6
        Me.txtVoltageRangeLowP.Name = "txtVoltageRangeLowP"
        Me.txtVoltageRangeLowP.Size = New System.Drawing.Size(56, 22)
        Me.txtVoltageRangeLowP.TabIndex = 202
        Me.txtVoltageRangeLowP.Text = "0"
        '
        'lblSetupTimeP
        '
        Me.lblSetupTimeP.BackColor = System.Drawing.Color.Transparent
        Me.lblSetupTimeP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetupTimeP.ForeColor = System.Drawing.Color.Navy
        Me.lblSetupTimeP.Location = New System.Drawing.Point(8, 147)
        Me.lblSetupTimeP.Name = "lblSetupTimeP"
        Me.lblSetupTimeP.Size = New System.Drawing.Size(128, 16)
        Me.lblSetupTimeP.TabIndex = 211
        Me.lblSetupTimeP.Text = "xVorlaufzeit"
        '
        'lblPressureUnit
        '
        Me.lblPressureUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblPressureUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressureUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblPressureUnit.Location = New System.Drawing.Point(8, 115)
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
        Me.Label20.Location = New System.Drawing.Point(200, 82)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(9, 18)
        Me.Label20.TabIndex = 209
        Me.Label20.Text = "-"
        '
        'txtUnitRangeHighP
        '
        Me.txtUnitRangeHighP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitRangeHighP.Location = New System.Drawing.Point(216, 80)
        Me.txtUnitRangeHighP.MaxLength = 6
        Me.txtUnitRangeHighP.Name = "txtUnitRangeHighP"
        Me.txtUnitRangeHighP.Size = New System.Drawing.Size(56, 22)
        Me.txtUnitRangeHighP.TabIndex = 205
        Me.txtUnitRangeHighP.Text = "100"
        '
        'txtUnitRangeLowP
        '
        Me.txtUnitRangeLowP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitRangeLowP.Location = New System.Drawing.Point(136, 80)
        Me.txtUnitRangeLowP.MaxLength = 6
        Me.txtUnitRangeLowP.Name = "txtUnitRangeLowP"
        Me.txtUnitRangeLowP.Size = New System.Drawing.Size(56, 22)
        Me.txtUnitRangeLowP.TabIndex = 204
        Me.txtUnitRangeLowP.Text = "0"
        '
        'txtVoltageRangeHighP
        '
        Me.txtVoltageRangeHighP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoltageRangeHighP.Location = New System.Drawing.Point(216, 48)
        Me.txtVoltageRangeHighP.MaxLength = 6
        Me.txtVoltageRangeHighP.Name = "txtVoltageRangeHighP"
        Me.txtVoltageRangeHighP.Size = New System.Drawing.Size(56, 22)
        Me.txtVoltageRangeHighP.TabIndex = 203
        Me.txtVoltageRangeHighP.Text = "1000"
        '
        'lblVoltageRangeP
        '
        Me.lblVoltageRangeP.BackColor = System.Drawing.Color.Transparent
        Me.lblVoltageRangeP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoltageRangeP.ForeColor = System.Drawing.Color.Navy
        Me.lblVoltageRangeP.Location = New System.Drawing.Point(8, 51)
        Me.lblVoltageRangeP.Name = "lblVoltageRangeP"
        Me.lblVoltageRangeP.Size = New System.Drawing.Size(128, 16)
        Me.lblVoltageRangeP.TabIndex = 200
        Me.lblVoltageRangeP.Text = "xSpannungsbereich"
        '
        'txtProbeNameP
        '
        Me.txtProbeNameP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeNameP.Location = New System.Drawing.Point(136, 16)
        Me.txtProbeNameP.MaxLength = 12
        Me.txtProbeNameP.Name = "txtProbeNameP"
        Me.txtProbeNameP.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeNameP.TabIndex = 191
        Me.txtProbeNameP.Text = ""
        '
        'lblProbeNameP
        '
        Me.lblProbeNameP.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeNameP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeNameP.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeNameP.Location = New System.Drawing.Point(8, 19)
        Me.lblProbeNameP.Name = "lblProbeNameP"
        Me.lblProbeNameP.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeNameP.TabIndex = 199
        Me.lblProbeNameP.Text = "xFühler Name"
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
        'ckbAlertP
        '
        Me.ckbAlertP.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertP.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertP.Location = New System.Drawing.Point(16, 193)
        Me.ckbAlertP.Name = "ckbAlertP"
        Me.ckbAlertP.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertP.TabIndex = 192
        Me.ckbAlertP.Text = "xAlarm"
        '
        'txtPressureHysterese
        '
        Me.txtPressureHysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPressureHysterese.Location = New System.Drawing.Point(296, 192)
        Me.txtPressureHysterese.MaxLength = 4
        Me.txtPressureHysterese.Name = "txtPressureHysterese"
        Me.txtPressureHysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtPressureHysterese.TabIndex = 195
        Me.txtPressureHysterese.Text = "0"
        '
        'txtPressureHigh
        '
        Me.txtPressureHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPressureHigh.Location = New System.Drawing.Point(216, 192)
        Me.txtPressureHigh.MaxLength = 6
        Me.txtPressureHigh.Name = "txtPressureHigh"
        Me.txtPressureHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtPressureHigh.TabIndex = 194
        Me.txtPressureHigh.Text = "0"
        '
        'txtPressureLow
        '
        Me.txtPressureLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPressureLow.Location = New System.Drawing.Point(136, 192)
        Me.txtPressureLow.MaxLength = 6
        Me.txtPressureLow.Name = "txtPressureLow"
        Me.txtPressureLow.Size = New System.Drawing.Size(56, 22)
        Me.txtPressureLow.TabIndex = 193
        Me.txtPressureLow.Text = "0"
        '
        'lblUniRangeP
        '
        Me.lblUniRangeP.BackColor = System.Drawing.Color.Transparent
        Me.lblUniRangeP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniRangeP.ForeColor = System.Drawing.Color.Navy
        Me.lblUniRangeP.Location = New System.Drawing.Point(8, 83)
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
        Me.Label19.Location = New System.Drawing.Point(200, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(9, 18)
        Me.Label19.TabIndex = 208
        Me.Label19.Text = "-"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 264)
        Me.GroupBox1.TabIndex = 168
        Me.GroupBox1.TabStop = False
        '
        'pnlPt100
        '
        Me.pnlPt100.BackColor = System.Drawing.Color.Transparent
        Me.pnlPt100.Controls.Add(Me.txtProbeNameT)
        Me.pnlPt100.Controls.Add(Me.lblProbeNameT)
        Me.pnlPt100.Controls.Add(Me.lblPt100Low)
        Me.pnlPt100.Controls.Add(Me.lblPT100High)
        Me.pnlPt100.Controls.Add(Me.lblPT100Hysterese)
        Me.pnlPt100.Controls.Add(Me.ckbAlertT)
        Me.pnlPt100.Controls.Add(Me.txtPt100Hysterese)
        Me.pnlPt100.Controls.Add(Me.txtPt100High)
        Me.pnlPt100.Controls.Add(Me.txtPt100Low)
        Me.pnlPt100.Location = New System.Drawing.Point(8, 32)
        Me.pnlPt100.Name = "pnlPt100"
        Me.pnlPt100.Size = New System.Drawing.Size(384, 228)
        Me.pnlPt100.TabIndex = 168
        Me.pnlPt100.Visible = False
        '
        'txtProbeNameT
        '
        Me.txtProbeNameT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbeNameT.Location = New System.Drawing.Point(136, 16)
        Me.txtProbeNameT.MaxLength = 12
        Me.txtProbeNameT.Name = "txtProbeNameT"
        Me.txtProbeNameT.Size = New System.Drawing.Size(216, 22)
        Me.txtProbeNameT.TabIndex = 191
        Me.txtProbeNameT.Text = ""
        '
        'lblProbeNameT
        '
        Me.lblProbeNameT.BackColor = System.Drawing.Color.Transparent
        Me.lblProbeNameT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeNameT.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeNameT.Location = New System.Drawing.Point(8, 19)
        Me.lblProbeNameT.Name = "lblProbeNameT"
        Me.lblProbeNameT.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeNameT.TabIndex = 199
        Me.lblProbeNameT.Text = "xFühler Name"
        '
        'lblPt100Low
        '
        Me.lblPt100Low.BackColor = System.Drawing.Color.Transparent
        Me.lblPt100Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPt100Low.ForeColor = System.Drawing.Color.Navy
        Me.lblPt100Low.Location = New System.Drawing.Point(136, 176)
        Me.lblPt100Low.Name = "lblPt100Low"
        Me.lblPt100Low.Size = New System.Drawing.Size(72, 16)
        Me.lblPt100Low.TabIndex = 198
        Me.lblPt100Low.Text = "xLo-Alarm"
        '
        'lblPT100High
        '
        Me.lblPT100High.BackColor = System.Drawing.Color.Transparent
        Me.lblPT100High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPT100High.ForeColor = System.Drawing.Color.Navy
        Me.lblPT100High.Location = New System.Drawing.Point(216, 176)
        Me.lblPT100High.Name = "lblPT100High"
        Me.lblPT100High.Size = New System.Drawing.Size(72, 16)
        Me.lblPT100High.TabIndex = 197
        Me.lblPT100High.Text = "xHi-Alarm"
        '
        'lblPT100Hysterese
        '
        Me.lblPT100Hysterese.BackColor = System.Drawing.Color.Transparent
        Me.lblPT100Hysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPT100Hysterese.ForeColor = System.Drawing.Color.Navy
        Me.lblPT100Hysterese.Location = New System.Drawing.Point(296, 176)
        Me.lblPT100Hysterese.Name = "lblPT100Hysterese"
        Me.lblPT100Hysterese.Size = New System.Drawing.Size(72, 16)
        Me.lblPT100Hysterese.TabIndex = 196
        Me.lblPT100Hysterese.Text = "xHysterese"
        '
        'ckbAlertT
        '
        Me.ckbAlertT.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertT.Checked = True
        Me.ckbAlertT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbAlertT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertT.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertT.Location = New System.Drawing.Point(16, 193)
        Me.ckbAlertT.Name = "ckbAlertT"
        Me.ckbAlertT.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertT.TabIndex = 192
        Me.ckbAlertT.Text = "xAlarm"
        '
        'txtPt100Hysterese
        '
        Me.txtPt100Hysterese.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPt100Hysterese.Location = New System.Drawing.Point(296, 192)
        Me.txtPt100Hysterese.MaxLength = 4
        Me.txtPt100Hysterese.Name = "txtPt100Hysterese"
        Me.txtPt100Hysterese.Size = New System.Drawing.Size(56, 22)
        Me.txtPt100Hysterese.TabIndex = 195
        Me.txtPt100Hysterese.Text = "0"
        '
        'txtPt100High
        '
        Me.txtPt100High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPt100High.Location = New System.Drawing.Point(216, 192)
        Me.txtPt100High.MaxLength = 6
        Me.txtPt100High.Name = "txtPt100High"
        Me.txtPt100High.Size = New System.Drawing.Size(56, 22)
        Me.txtPt100High.TabIndex = 194
        Me.txtPt100High.Text = "0"
        '
        'txtPt100Low
        '
        Me.txtPt100Low.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPt100Low.Location = New System.Drawing.Point(136, 192)
        Me.txtPt100Low.MaxLength = 6
        Me.txtPt100Low.Name = "txtPt100Low"
        Me.txtPt100Low.Size = New System.Drawing.Size(56, 22)
        Me.txtPt100Low.TabIndex = 193
        Me.txtPt100Low.Text = "0"
        '
        'uCtrlProbe
        '
        Me.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Controls.Add(Me.lblProbeType)
        Me.Controls.Add(Me.cbProbeType)
        Me.Controls.Add(Me.pnlPt100)
        Me.Controls.Add(Me.pnlAnalogProbe)
        Me.Controls.Add(Me.pnlPressureProbe)
        Me.Controls.Add(Me.pnlDigitalProbe)
        Me.Controls.Add(Me.GroupBox1)
        Me.Location = New System.Drawing.Point(176, 24)
        Me.Name = "uCtrlProbe"
        Me.Size = New System.Drawing.Size(400, 264)
        Me.pnlDigitalProbe.ResumeLayout(False)
        Me.pnlAnalogProbe.ResumeLayout(False)
        Me.pnlPressureProbe.ResumeLayout(False)
        Me.pnlPt100.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
