Partial Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uCtrlSingle))
        Me.PnluCtrlSingle = New System.Windows.Forms.Panel()
        Me.TabCtrl = New System.Windows.Forms.TabControl()
        Me.TabMessen = New System.Windows.Forms.TabPage()
        Me.PnlMessen = New System.Windows.Forms.Panel()
        Me.PnlChart = New System.Windows.Forms.Panel()
        Me.Splitter_X = New System.Windows.Forms.Splitter()
        Me.PnlValues = New System.Windows.Forms.Panel()
        Me.flpAlertInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLowBattInfo = New System.Windows.Forms.Label()
        Me.lblFlashAlertInfo = New System.Windows.Forms.Label()
        Me.lblPowerSupplyInfo = New System.Windows.Forms.Label()
        Me.lblHumiSimInfo = New System.Windows.Forms.Label()
        Me.lblTempSimInfo = New System.Windows.Forms.Label()
        Me.lblSensorQualityInfo = New System.Windows.Forms.Label()
        Me.lblHeatingInfo = New System.Windows.Forms.Label()
        Me.lblCleaningInfo = New System.Windows.Forms.Label()
        Me.PnlReseveMessen = New System.Windows.Forms.Panel()
        Me.TabNumeric = New System.Windows.Forms.TabPage()
        Me.ListRecord = New System.Windows.Forms.ListView()
        Me.PnlNumeric = New System.Windows.Forms.Panel()
        Me.CmBxOnlineProb = New System.Windows.Forms.ComboBox()
        Me.TabSetting = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ViewSetup = New System.Windows.Forms.TabPage()
        Me.PnlView = New System.Windows.Forms.Panel()
        Me.btnAlarmSchema = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAlarmSchema = New System.Windows.Forms.Label()
        Me.cbAlarmSchema = New System.Windows.Forms.ComboBox()
        Me.ckbRelais6 = New System.Windows.Forms.CheckBox()
        Me.ckbRelais5 = New System.Windows.Forms.CheckBox()
        Me.ckbRelais4 = New System.Windows.Forms.CheckBox()
        Me.ckbRelais3 = New System.Windows.Forms.CheckBox()
        Me.ckbRelais2 = New System.Windows.Forms.CheckBox()
        Me.ckbRelais1 = New System.Windows.Forms.CheckBox()
        Me.lblAnsicht = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckbDI = New System.Windows.Forms.CheckBox()
        Me.ckbProbe7 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe6 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe5 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe4 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe3 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe2 = New System.Windows.Forms.CheckBox()
        Me.ckbProbe1 = New System.Windows.Forms.CheckBox()
        Me.ckbFormula = New System.Windows.Forms.CheckBox()
        Me.TabOPC = New System.Windows.Forms.TabPage()
        Me.PnlOPC = New System.Windows.Forms.Panel()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.PnlSetOPC = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabQuick = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UCtrlAw1 = New HW4.uCtrlAw()
        Me.tpAwAwTherm = New System.Windows.Forms.TabPage()
        Me.uctrlAwTherm = New HW4.uCtrlAwAwTherm()
        Me.PnlPiC = New System.Windows.Forms.Panel()
        Me.PBoxMain = New System.Windows.Forms.PictureBox()
        Me.ImageListTrv = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PnluCtrlSingle.SuspendLayout()
        Me.TabCtrl.SuspendLayout()
        Me.TabMessen.SuspendLayout()
        Me.PnlMessen.SuspendLayout()
        Me.PnlValues.SuspendLayout()
        Me.flpAlertInfo.SuspendLayout()
        Me.TabNumeric.SuspendLayout()
        Me.PnlNumeric.SuspendLayout()
        Me.TabSetting.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ViewSetup.SuspendLayout()
        Me.PnlView.SuspendLayout()
        Me.TabOPC.SuspendLayout()
        Me.PnlSetOPC.SuspendLayout()
        Me.TabQuick.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpAwAwTherm.SuspendLayout()
        Me.PnlPiC.SuspendLayout()
        CType(Me.PBoxMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'PnluCtrlSingle
        Me.PnluCtrlSingle.Controls.Add(Me.TabCtrl)
        Me.PnluCtrlSingle.Controls.Add(Me.PnlPiC)
        Me.PnluCtrlSingle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnluCtrlSingle.Location = New System.Drawing.Point(0, 0)
        Me.PnluCtrlSingle.Name = "PnluCtrlSingle"
        Me.PnluCtrlSingle.Size = New System.Drawing.Size(893, 777)
        Me.PnluCtrlSingle.TabIndex = 0
        'TabCtrl
        Me.TabCtrl.Controls.Add(Me.TabMessen)
        Me.TabCtrl.Controls.Add(Me.TabNumeric)
        Me.TabCtrl.Controls.Add(Me.TabSetting)
        Me.TabCtrl.Controls.Add(Me.ViewSetup)
        Me.TabCtrl.Controls.Add(Me.TabOPC)
        Me.TabCtrl.Controls.Add(Me.TabQuick)
        Me.TabCtrl.Controls.Add(Me.tpAwAwTherm)
        Me.TabCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCtrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabCtrl.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrl.Name = "TabCtrl"
        Me.TabCtrl.SelectedIndex = 0
        Me.TabCtrl.Size = New System.Drawing.Size(893, 777)
        Me.TabCtrl.TabIndex = 0
        'TabMessen
        Me.TabMessen.BackColor = System.Drawing.Color.Transparent
        Me.TabMessen.Controls.Add(Me.PnlMessen)
        Me.TabMessen.Controls.Add(Me.PnlReseveMessen)
        Me.TabMessen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabMessen.Location = New System.Drawing.Point(4, 25)
        Me.TabMessen.Name = "TabMessen"
        Me.TabMessen.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.TabMessen.Size = New System.Drawing.Size(885, 748)
        Me.TabMessen.TabIndex = 1
        Me.TabMessen.UseVisualStyleBackColor = True
        'PnlMessen
        Me.PnlMessen.BackColor = System.Drawing.Color.White
        Me.PnlMessen.Controls.Add(Me.PnlChart)
        Me.PnlMessen.Controls.Add(Me.Splitter_X)
        Me.PnlMessen.Controls.Add(Me.PnlValues)
        Me.PnlMessen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMessen.Location = New System.Drawing.Point(0, 2)
        Me.PnlMessen.Name = "PnlMessen"
        Me.PnlMessen.Size = New System.Drawing.Size(885, 746)
        Me.PnlMessen.TabIndex = 3
        'PnlChart
        Me.PnlChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlChart.Location = New System.Drawing.Point(0, 132)
        Me.PnlChart.Name = "PnlChart"
        Me.PnlChart.Size = New System.Drawing.Size(885, 614)
        Me.PnlChart.TabIndex = 64
        'Splitter_X
        Me.Splitter_X.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Splitter_X.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter_X.Location = New System.Drawing.Point(0, 128)
        Me.Splitter_X.Name = "Splitter_X"
        Me.Splitter_X.Size = New System.Drawing.Size(885, 4)
        Me.Splitter_X.TabIndex = 63
        Me.Splitter_X.TabStop = False
        'PnlValues
        Me.PnlValues.BackColor = System.Drawing.Color.White
        Me.PnlValues.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlValues.Controls.Add(Me.flpAlertInfo)
        Me.PnlValues.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlValues.Location = New System.Drawing.Point(0, 0)
        Me.PnlValues.Name = "PnlValues"
        Me.PnlValues.Size = New System.Drawing.Size(885, 128)
        Me.PnlValues.TabIndex = 62
        'flpAlertInfo
        Me.flpAlertInfo.AutoSize = True
        Me.flpAlertInfo.BackColor = System.Drawing.SystemColors.ControlLight
        Me.flpAlertInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpAlertInfo.Controls.Add(Me.lblLowBattInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblFlashAlertInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblPowerSupplyInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblHumiSimInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblTempSimInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblSensorQualityInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblHeatingInfo)
        Me.flpAlertInfo.Controls.Add(Me.lblCleaningInfo)
        Me.flpAlertInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.flpAlertInfo.Location = New System.Drawing.Point(0, 0)
        Me.flpAlertInfo.Name = "flpAlertInfo"
        Me.flpAlertInfo.Size = New System.Drawing.Size(881, 22)
        Me.flpAlertInfo.TabIndex = 1
        'lblLowBattInfo
        Me.lblLowBattInfo.AutoSize = True
        Me.lblLowBattInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblLowBattInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowBattInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblLowBattInfo.Name = "lblLowBattInfo"
        Me.lblLowBattInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblLowBattInfo.TabIndex = 0
        Me.lblLowBattInfo.Text = "$Alarmtext"
        Me.lblLowBattInfo.Visible = False
        'lblFlashAlertInfo
        Me.lblFlashAlertInfo.AutoSize = True
        Me.lblFlashAlertInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblFlashAlertInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlashAlertInfo.Location = New System.Drawing.Point(94, 0)
        Me.lblFlashAlertInfo.Name = "lblFlashAlertInfo"
        Me.lblFlashAlertInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblFlashAlertInfo.TabIndex = 0
        Me.lblFlashAlertInfo.Text = "$Alarmtext"
        Me.lblFlashAlertInfo.Visible = False
        'lblPowerSupplyInfo
        Me.lblPowerSupplyInfo.AutoSize = True
        Me.lblPowerSupplyInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPowerSupplyInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPowerSupplyInfo.Location = New System.Drawing.Point(185, 0)
        Me.lblPowerSupplyInfo.Name = "lblPowerSupplyInfo"
        Me.lblPowerSupplyInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblPowerSupplyInfo.TabIndex = 0
        Me.lblPowerSupplyInfo.Text = "$Alarmtext"
        Me.lblPowerSupplyInfo.Visible = False
        'lblHumiSimInfo
        Me.lblHumiSimInfo.AutoSize = True
        Me.lblHumiSimInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblHumiSimInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumiSimInfo.Location = New System.Drawing.Point(276, 0)
        Me.lblHumiSimInfo.Name = "lblHumiSimInfo"
        Me.lblHumiSimInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblHumiSimInfo.TabIndex = 0
        Me.lblHumiSimInfo.Text = "$Alarmtext"
        Me.lblHumiSimInfo.Visible = False
        'lblTempSimInfo
        Me.lblTempSimInfo.AutoSize = True
        Me.lblTempSimInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblTempSimInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempSimInfo.Location = New System.Drawing.Point(367, 0)
        Me.lblTempSimInfo.Name = "lblTempSimInfo"
        Me.lblTempSimInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblTempSimInfo.TabIndex = 0
        Me.lblTempSimInfo.Text = "$Alarmtext"
        Me.lblTempSimInfo.Visible = False
        'lblSensorQualityInfo
        Me.lblSensorQualityInfo.AutoSize = True
        Me.lblSensorQualityInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblSensorQualityInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorQualityInfo.Location = New System.Drawing.Point(458, 0)
        Me.lblSensorQualityInfo.Name = "lblSensorQualityInfo"
        Me.lblSensorQualityInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblSensorQualityInfo.TabIndex = 0
        Me.lblSensorQualityInfo.Text = "$Alarmtext"
        Me.lblSensorQualityInfo.Visible = False
        'lblHeatingInfo
        Me.lblHeatingInfo.AutoSize = True
        Me.lblHeatingInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblHeatingInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeatingInfo.Location = New System.Drawing.Point(549, 0)
        Me.lblHeatingInfo.Name = "lblHeatingInfo"
        Me.lblHeatingInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblHeatingInfo.TabIndex = 0
        Me.lblHeatingInfo.Text = "$Alarmtext"
        Me.lblHeatingInfo.Visible = False
        'lblCleaningInfo
        Me.lblCleaningInfo.AutoSize = True
        Me.lblCleaningInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCleaningInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCleaningInfo.Location = New System.Drawing.Point(640, 0)
        Me.lblCleaningInfo.Name = "lblCleaningInfo"
        Me.lblCleaningInfo.Size = New System.Drawing.Size(85, 20)
        Me.lblCleaningInfo.TabIndex = 0
        Me.lblCleaningInfo.Text = "$Alarmtext"
        Me.lblCleaningInfo.Visible = False
        'PnlReseveMessen
        Me.PnlReseveMessen.Location = New System.Drawing.Point(16, 8)
        Me.PnlReseveMessen.Name = "PnlReseveMessen"
        Me.PnlReseveMessen.Size = New System.Drawing.Size(48, 48)
        Me.PnlReseveMessen.TabIndex = 0
        Me.PnlReseveMessen.Visible = False
        'TabNumeric
        Me.TabNumeric.Controls.Add(Me.ListRecord)
        Me.TabNumeric.Controls.Add(Me.PnlNumeric)
        Me.TabNumeric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabNumeric.Location = New System.Drawing.Point(4, 25)
        Me.TabNumeric.Name = "TabNumeric"
        Me.TabNumeric.Size = New System.Drawing.Size(885, 748)
        Me.TabNumeric.TabIndex = 1
        Me.TabNumeric.UseVisualStyleBackColor = True
        'ListRecord
        Me.ListRecord.AllowColumnReorder = True
        Me.ListRecord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListRecord.FullRowSelect = True
        Me.ListRecord.GridLines = True
        Me.ListRecord.Location = New System.Drawing.Point(0, 28)
        Me.ListRecord.Name = "ListRecord"
        Me.ListRecord.Size = New System.Drawing.Size(885, 720)
        Me.ListRecord.TabIndex = 41
        Me.ListRecord.UseCompatibleStateImageBehavior = False
        Me.ListRecord.View = System.Windows.Forms.View.Details
        'PnlNumeric
        Me.PnlNumeric.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.PnlNumeric.Controls.Add(Me.CmBxOnlineProb)
        Me.PnlNumeric.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlNumeric.Location = New System.Drawing.Point(0, 0)
        Me.PnlNumeric.Name = "PnlNumeric"
        Me.PnlNumeric.Size = New System.Drawing.Size(885, 28)
        Me.PnlNumeric.TabIndex = 1
        'CmBxOnlineProb
        Me.CmBxOnlineProb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmBxOnlineProb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmBxOnlineProb.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmBxOnlineProb.Items.AddRange(New Object() {"xFühler1", "xFühler2", "xFühler3", "xFühler4", "xFühler5", "xFühler6", "xFühler7", "xDigital Input"})
        Me.CmBxOnlineProb.Location = New System.Drawing.Point(0, 0)
        Me.CmBxOnlineProb.MaxDropDownItems = 10
        Me.CmBxOnlineProb.Name = "CmBxOnlineProb"
        Me.CmBxOnlineProb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmBxOnlineProb.Size = New System.Drawing.Size(885, 24)
        Me.CmBxOnlineProb.TabIndex = 41
        'TabSetting
        Me.TabSetting.Controls.Add(Me.SplitContainer1)
        Me.TabSetting.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabSetting.Location = New System.Drawing.Point(4, 25)
        Me.TabSetting.Name = "TabSetting"
        Me.TabSetting.Size = New System.Drawing.Size(885, 748)
        Me.TabSetting.TabIndex = 2
        Me.TabSetting.UseVisualStyleBackColor = True
        'SplitContainer1
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(885, 748)
        Me.SplitContainer1.SplitterDistance = 719
        Me.SplitContainer1.TabIndex = 0
        'ViewSetup
        Me.ViewSetup.Controls.Add(Me.PnlView)
        Me.ViewSetup.Location = New System.Drawing.Point(4, 25)
        Me.ViewSetup.Name = "ViewSetup"
        Me.ViewSetup.Size = New System.Drawing.Size(885, 748)
        Me.ViewSetup.TabIndex = 5
        Me.ViewSetup.Text = "$Ansicht"
        Me.ViewSetup.UseVisualStyleBackColor = True
        'PnlView
        Me.PnlView.Controls.Add(Me.btnAlarmSchema)
        Me.PnlView.Controls.Add(Me.Label4)
        Me.PnlView.Controls.Add(Me.lblAlarmSchema)
        Me.PnlView.Controls.Add(Me.cbAlarmSchema)
        Me.PnlView.Controls.Add(Me.ckbRelais6)
        Me.PnlView.Controls.Add(Me.ckbRelais5)
        Me.PnlView.Controls.Add(Me.ckbRelais4)
        Me.PnlView.Controls.Add(Me.ckbRelais3)
        Me.PnlView.Controls.Add(Me.ckbRelais2)
        Me.PnlView.Controls.Add(Me.ckbRelais1)
        Me.PnlView.Controls.Add(Me.lblAnsicht)
        Me.PnlView.Controls.Add(Me.Label3)
        Me.PnlView.Controls.Add(Me.ckbDI)
        Me.PnlView.Controls.Add(Me.ckbProbe7)
        Me.PnlView.Controls.Add(Me.ckbProbe6)
        Me.PnlView.Controls.Add(Me.ckbProbe5)
        Me.PnlView.Controls.Add(Me.ckbProbe4)
        Me.PnlView.Controls.Add(Me.ckbProbe3)
        Me.PnlView.Controls.Add(Me.ckbProbe2)
        Me.PnlView.Controls.Add(Me.ckbProbe1)
        Me.PnlView.Controls.Add(Me.ckbFormula)
        Me.PnlView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlView.Location = New System.Drawing.Point(0, 0)
        Me.PnlView.Name = "PnlView"
        Me.PnlView.Size = New System.Drawing.Size(885, 748)
        Me.PnlView.TabIndex = 66
        'btnAlarmSchema
        Me.btnAlarmSchema.Location = New System.Drawing.Point(304, 320)
        Me.btnAlarmSchema.Name = "btnAlarmSchema"
        Me.btnAlarmSchema.Size = New System.Drawing.Size(170, 23)
        Me.btnAlarmSchema.TabIndex = 115
        Me.btnAlarmSchema.Text = "$Uebernehmen"
        Me.btnAlarmSchema.UseVisualStyleBackColor = True
        'Label4
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(24, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(450, 2)
        Me.Label4.TabIndex = 114
        'lblAlarmSchema
        Me.lblAlarmSchema.AutoSize = True
        Me.lblAlarmSchema.Location = New System.Drawing.Point(21, 292)
        Me.lblAlarmSchema.Name = "lblAlarmSchema"
        Me.lblAlarmSchema.Size = New System.Drawing.Size(103, 16)
        Me.lblAlarmSchema.TabIndex = 113
        Me.lblAlarmSchema.Text = "$Alarm Schema"
        'cbAlarmSchema
        Me.cbAlarmSchema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlarmSchema.FormattingEnabled = True
        Me.cbAlarmSchema.Items.AddRange(New Object() {"-", "Alarm Schema (Default)", "Alarm Schema 1"})
        Me.cbAlarmSchema.Location = New System.Drawing.Point(24, 319)
        Me.cbAlarmSchema.Name = "cbAlarmSchema"
        Me.cbAlarmSchema.Size = New System.Drawing.Size(274, 24)
        Me.cbAlarmSchema.TabIndex = 112
        'ckbRelais6
        Me.ckbRelais6.Location = New System.Drawing.Point(24, 265)
        Me.ckbRelais6.Name = "ckbRelais6"
        Me.ckbRelais6.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais6.TabIndex = 54
        Me.ckbRelais6.Text = "$Relais 6"
        'ckbRelais5
        Me.ckbRelais5.Location = New System.Drawing.Point(24, 249)
        Me.ckbRelais5.Name = "ckbRelais5"
        Me.ckbRelais5.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais5.TabIndex = 53
        Me.ckbRelais5.Text = "$Relais 5"
        'ckbRelais4
        Me.ckbRelais4.Location = New System.Drawing.Point(24, 233)
        Me.ckbRelais4.Name = "ckbRelais4"
        Me.ckbRelais4.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais4.TabIndex = 54
        Me.ckbRelais4.Text = "$Relais 4"
        'ckbRelais3
        Me.ckbRelais3.Location = New System.Drawing.Point(24, 217)
        Me.ckbRelais3.Name = "ckbRelais3"
        Me.ckbRelais3.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais3.TabIndex = 53
        Me.ckbRelais3.Text = "$Relais 3"
        'ckbRelais2
        Me.ckbRelais2.Location = New System.Drawing.Point(24, 201)
        Me.ckbRelais2.Name = "ckbRelais2"
        Me.ckbRelais2.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais2.TabIndex = 52
        Me.ckbRelais2.Text = "$Relais 2"
        'ckbRelais1
        Me.ckbRelais1.Location = New System.Drawing.Point(24, 185)
        Me.ckbRelais1.Name = "ckbRelais1"
        Me.ckbRelais1.Size = New System.Drawing.Size(224, 20)
        Me.ckbRelais1.TabIndex = 51
        Me.ckbRelais1.Text = "$Relais 1"
        'lblAnsicht
        Me.lblAnsicht.Location = New System.Drawing.Point(24, 16)
        Me.lblAnsicht.Name = "lblAnsicht"
        Me.lblAnsicht.Size = New System.Drawing.Size(400, 16)
        Me.lblAnsicht.TabIndex = 48
        Me.lblAnsicht.Text = "$Fühler Anzeigen"
        'Label3
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(24, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(400, 2)
        Me.Label3.TabIndex = 47
        'ckbDI
        Me.ckbDI.Location = New System.Drawing.Point(24, 152)
        Me.ckbDI.Name = "ckbDI"
        Me.ckbDI.Size = New System.Drawing.Size(224, 20)
        Me.ckbDI.TabIndex = 44
        Me.ckbDI.Text = "$Digital Input"
        'ckbProbe7
        Me.ckbProbe7.Location = New System.Drawing.Point(24, 136)
        Me.ckbProbe7.Name = "ckbProbe7"
        Me.ckbProbe7.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe7.TabIndex = 43
        Me.ckbProbe7.Text = "$Fühler 7"
        'ckbProbe6
        Me.ckbProbe6.Location = New System.Drawing.Point(24, 120)
        Me.ckbProbe6.Name = "ckbProbe6"
        Me.ckbProbe6.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe6.TabIndex = 42
        Me.ckbProbe6.Text = "$Fühler 6"
        'ckbProbe5
        Me.ckbProbe5.Location = New System.Drawing.Point(24, 104)
        Me.ckbProbe5.Name = "ckbProbe5"
        Me.ckbProbe5.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe5.TabIndex = 41
        Me.ckbProbe5.Text = "$Fühler 5"
        'ckbProbe4
        Me.ckbProbe4.Location = New System.Drawing.Point(24, 88)
        Me.ckbProbe4.Name = "ckbProbe4"
        Me.ckbProbe4.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe4.TabIndex = 40
        Me.ckbProbe4.Text = "$Fühler 4"
        'ckbProbe3
        Me.ckbProbe3.Location = New System.Drawing.Point(24, 72)
        Me.ckbProbe3.Name = "ckbProbe3"
        Me.ckbProbe3.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe3.TabIndex = 39
        Me.ckbProbe3.Text = "$Fühler 3"
        'ckbProbe2
        Me.ckbProbe2.Location = New System.Drawing.Point(24, 56)
        Me.ckbProbe2.Name = "ckbProbe2"
        Me.ckbProbe2.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe2.TabIndex = 38
        Me.ckbProbe2.Text = "$Fühler 2"
        'ckbProbe1
        Me.ckbProbe1.Location = New System.Drawing.Point(24, 40)
        Me.ckbProbe1.Name = "ckbProbe1"
        Me.ckbProbe1.Size = New System.Drawing.Size(224, 20)
        Me.ckbProbe1.TabIndex = 37
        Me.ckbProbe1.Text = "$Fühler 1"
        'ckbFormula
        Me.ckbFormula.Location = New System.Drawing.Point(24, 169)
        Me.ckbFormula.Name = "ckbFormula"
        Me.ckbFormula.Size = New System.Drawing.Size(224, 20)
        Me.ckbFormula.TabIndex = 50
        Me.ckbFormula.Text = "$Formelinterpreter"
        'TabOPC
        Me.TabOPC.Controls.Add(Me.PnlOPC)
        Me.TabOPC.Controls.Add(Me.Splitter3)
        Me.TabOPC.Controls.Add(Me.PnlSetOPC)
        Me.TabOPC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabOPC.Location = New System.Drawing.Point(4, 22)
        Me.TabOPC.Name = "TabOPC"
        Me.TabOPC.Size = New System.Drawing.Size(192, 74)
        Me.TabOPC.TabIndex = 3
        Me.TabOPC.UseVisualStyleBackColor = True
        'PnlOPC
        Me.PnlOPC.BackColor = System.Drawing.SystemColors.Control
        Me.PnlOPC.Location = New System.Drawing.Point(0, 160)
        Me.PnlOPC.Name = "PnlOPC"
        Me.PnlOPC.Size = New System.Drawing.Size(744, 504)
        Me.PnlOPC.TabIndex = 2
        'Splitter3
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 152)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(192, 8)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        'PnlSetOPC
        Me.PnlSetOPC.BackColor = System.Drawing.SystemColors.Control
        Me.PnlSetOPC.Controls.Add(Me.Label1)
        Me.PnlSetOPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlSetOPC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlSetOPC.Location = New System.Drawing.Point(0, 0)
        Me.PnlSetOPC.Name = "PnlSetOPC"
        Me.PnlSetOPC.Size = New System.Drawing.Size(192, 152)
        Me.PnlSetOPC.TabIndex = 0
        'Label1
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "$UserRight-Error"
        Me.Label1.Visible = False
        'TabQuick
        Me.TabQuick.Controls.Add(Me.Panel1)
        Me.TabQuick.Location = New System.Drawing.Point(4, 22)
        Me.TabQuick.Margin = New System.Windows.Forms.Padding(3, 30, 3, 3)
        Me.TabQuick.Name = "TabQuick"
        Me.TabQuick.Padding = New System.Windows.Forms.Padding(3)
        Me.TabQuick.Size = New System.Drawing.Size(192, 74)
        Me.TabQuick.TabIndex = 6
        Me.TabQuick.Text = "$awQuick"
        Me.TabQuick.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Controls.Add(Me.UCtrlAw1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(186, 68)
        Me.Panel1.TabIndex = 3
        'UCtrlAw1
        Me.UCtrlAw1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UCtrlAw1.Location = New System.Drawing.Point(0, 0)
        Me.UCtrlAw1.Name = "UCtrlAw1"
        Me.UCtrlAw1.ReadOnlyMode = False
        Me.UCtrlAw1.Size = New System.Drawing.Size(186, 68)
        Me.UCtrlAw1.TabIndex = 2
        'tpAwAwTherm
        Me.tpAwAwTherm.Controls.Add(Me.uctrlAwTherm)
        Me.tpAwAwTherm.Location = New System.Drawing.Point(4, 22)
        Me.tpAwAwTherm.Name = "tpAwAwTherm"
        Me.tpAwAwTherm.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAwAwTherm.Size = New System.Drawing.Size(192, 74)
        Me.tpAwAwTherm.TabIndex = 7
        Me.tpAwAwTherm.Text = "$AwTherm"
        Me.tpAwAwTherm.UseVisualStyleBackColor = True
        'uctrlAwTherm
        Me.uctrlAwTherm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctrlAwTherm.Location = New System.Drawing.Point(3, 3)
        Me.uctrlAwTherm.Name = "uctrlAwTherm"
        Me.uctrlAwTherm.ReadOnlyMode = False
        Me.uctrlAwTherm.Size = New System.Drawing.Size(186, 68)
        Me.uctrlAwTherm.TabIndex = 0
        'PnlPiC
        Me.PnlPiC.Controls.Add(Me.PBoxMain)
        Me.PnlPiC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlPiC.Location = New System.Drawing.Point(0, 0)
        Me.PnlPiC.Name = "PnlPiC"
        Me.PnlPiC.Size = New System.Drawing.Size(893, 777)
        Me.PnlPiC.TabIndex = 2
        'PBoxMain
        Me.PBoxMain.BackColor = System.Drawing.Color.White
        Me.PBoxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PBoxMain.Location = New System.Drawing.Point(0, 0)
        Me.PBoxMain.Name = "PBoxMain"
        Me.PBoxMain.Size = New System.Drawing.Size(893, 777)
        Me.PBoxMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBoxMain.TabIndex = 3
        Me.PBoxMain.TabStop = False
        'ImageListTrv
        Me.ImageListTrv.ImageStream = CType(resources.GetObject("ImageListTrv.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTrv.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTrv.Images.SetKeyName(0, "")
        Me.ImageListTrv.Images.SetKeyName(1, "")
        Me.ImageListTrv.Images.SetKeyName(2, "")
        Me.ImageListTrv.Images.SetKeyName(3, "")
        'uCtrlSingle
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PnluCtrlSingle)
        Me.Name = "uCtrlSingle"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 4, 4)
        Me.Size = New System.Drawing.Size(897, 781)
        Me.PnluCtrlSingle.ResumeLayout(False)
        Me.TabCtrl.ResumeLayout(False)
        Me.TabMessen.ResumeLayout(False)
        Me.PnlMessen.ResumeLayout(False)
        Me.PnlValues.ResumeLayout(False)
        Me.PnlValues.PerformLayout()
        Me.flpAlertInfo.ResumeLayout(False)
        Me.flpAlertInfo.PerformLayout()
        Me.TabNumeric.ResumeLayout(False)
        Me.PnlNumeric.ResumeLayout(False)
        Me.TabSetting.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ViewSetup.ResumeLayout(False)
        Me.PnlView.ResumeLayout(False)
        Me.PnlView.PerformLayout()
        Me.TabOPC.ResumeLayout(False)
        Me.PnlSetOPC.ResumeLayout(False)
        Me.TabQuick.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tpAwAwTherm.ResumeLayout(False)
        Me.PnlPiC.ResumeLayout(False)
        CType(Me.PBoxMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
