Partial Class frmExtraMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PnlOption As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CBxTrend As System.Windows.Forms.CheckBox
    Friend WithEvents TxGroupFont As System.Windows.Forms.TextBox
    Friend WithEvents TxSingleFont As System.Windows.Forms.TextBox
    Friend WithEvents LblFontGroup As System.Windows.Forms.Label
    Friend WithEvents LblFontSingle As System.Windows.Forms.Label
    Friend WithEvents LblDefault As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents RBtViewN As System.Windows.Forms.RadioButton
    Friend WithEvents RBtViewG As System.Windows.Forms.RadioButton
    Friend WithEvents CBxViewPicAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBxHello As System.Windows.Forms.CheckBox
    Friend WithEvents LblVisible As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBoxViewChart As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LblSys1 As System.Windows.Forms.Label
    Friend WithEvents LblSys2 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents CkBxHW4Err As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBPWW As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBxCeck As System.Windows.Forms.CheckBox
    Friend WithEvents LblBuffer As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents LblK As System.Windows.Forms.Label
    Friend WithEvents LblPresMan As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbUnitHM As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1k_HM As System.Windows.Forms.Label
    Friend WithEvents lblMKT As System.Windows.Forms.Label
    Friend WithEvents lbl1kUnitH_result As System.Windows.Forms.TextBox
    Friend WithEvents TxtBxKonstPres As System.Windows.Forms.TextBox
    Friend WithEvents txtMKTConst As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Graph8 As System.Windows.Forms.Label
    Friend WithEvents Graph7 As System.Windows.Forms.Label
    Friend WithEvents Graph6 As System.Windows.Forms.Label
    Friend WithEvents Graph5 As System.Windows.Forms.Label
    Friend WithEvents Graph4 As System.Windows.Forms.Label
    Friend WithEvents Graph3 As System.Windows.Forms.Label
    Friend WithEvents Graph2 As System.Windows.Forms.Label
    Friend WithEvents Graph1 As System.Windows.Forms.Label
    Friend WithEvents LLblNewColorOut As System.Windows.Forms.LinkLabel
    Friend WithEvents LLblNewColorIn As System.Windows.Forms.LinkLabel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents LblColor As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents CkBxElSign As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CkBP As System.Windows.Forms.CheckBox
    Friend WithEvents CkBP_Open As System.Windows.Forms.CheckBox
    Friend WithEvents LLblOpenEVT As System.Windows.Forms.LinkLabel
    Friend WithEvents LblElSign As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblSign As System.Windows.Forms.Label
    Friend WithEvents CkBxUserSing As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnHelp As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents UCtrlAlarmConfig1 As HW4.uCtrlAlarmConfig
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbCombineCharts As System.Windows.Forms.CheckBox
    Friend WithEvents ckbInfo As System.Windows.Forms.CheckBox
    Friend WithEvents cbQuitAfterWrongPassword As System.Windows.Forms.CheckBox
    Friend WithEvents cbPwdBeforeQuit As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSystray As System.Windows.Forms.CheckBox
    Friend WithEvents LblAllgemein As System.Windows.Forms.Label
    Friend WithEvents lblSys3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtBluetooth As System.Windows.Forms.TextBox
    Friend WithEvents ckbAutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents dtpUpdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents ckbTimeSynch As System.Windows.Forms.CheckBox
    Friend WithEvents lblBluetooth As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents cbAutoDetectUSB As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBuffDaysTitle As System.Windows.Forms.Label
    Friend WithEvents lblBuffHoursTitle As System.Windows.Forms.Label
    Friend WithEvents lblBuffMinutesTitle As System.Windows.Forms.Label
    Friend WithEvents tbBuffDays As System.Windows.Forms.TextBox
    Friend WithEvents tbBuffHours As System.Windows.Forms.TextBox
    Friend WithEvents tbBuffMinutes As System.Windows.Forms.TextBox
    Private WithEvents CBoxMonitoring As System.Windows.Forms.CheckBox
    Private WithEvents LblLogg As System.Windows.Forms.Label
    Private WithEvents dtpIntervall As System.Windows.Forms.DateTimePicker
    Private WithEvents cbScaleAuto As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtraMain))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PnlOption = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ckbSystray = New System.Windows.Forms.CheckBox()
        Me.LblAllgemein = New System.Windows.Forms.Label()
        Me.CBxTrend = New System.Windows.Forms.CheckBox()
        Me.TxGroupFont = New System.Windows.Forms.TextBox()
        Me.TxSingleFont = New System.Windows.Forms.TextBox()
        Me.LblFontGroup = New System.Windows.Forms.Label()
        Me.LblFontSingle = New System.Windows.Forms.Label()
        Me.LblDefault = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.RBtViewN = New System.Windows.Forms.RadioButton()
        Me.RBtViewG = New System.Windows.Forms.RadioButton()
        Me.CBxViewPicAll = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBxHello = New System.Windows.Forms.CheckBox()
        Me.LblVisible = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBoxViewChart = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBuffDaysTitle = New System.Windows.Forms.Label()
        Me.lblBuffHoursTitle = New System.Windows.Forms.Label()
        Me.lblBuffMinutesTitle = New System.Windows.Forms.Label()
        Me.tbBuffDays = New System.Windows.Forms.TextBox()
        Me.tbBuffHours = New System.Windows.Forms.TextBox()
        Me.tbBuffMinutes = New System.Windows.Forms.TextBox()
        Me.cbAutoDetectUSB = New System.Windows.Forms.CheckBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ckbAutoRun = New System.Windows.Forms.CheckBox()
        Me.dtpUpdate = New System.Windows.Forms.DateTimePicker()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.ckbTimeSynch = New System.Windows.Forms.CheckBox()
        Me.lblBluetooth = New System.Windows.Forms.Label()
        Me.txtBluetooth = New System.Windows.Forms.TextBox()
        Me.lblSys3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ckbInfo = New System.Windows.Forms.CheckBox()
        Me.cbQuitAfterWrongPassword = New System.Windows.Forms.CheckBox()
        Me.cbPwdBeforeQuit = New System.Windows.Forms.CheckBox()
        Me.ChkBxCeck = New System.Windows.Forms.CheckBox()
        Me.ChkBPWW = New System.Windows.Forms.CheckBox()
        Me.CkBxHW4Err = New System.Windows.Forms.CheckBox()
        Me.dtpIntervall = New System.Windows.Forms.DateTimePicker()
        Me.LblBuffer = New System.Windows.Forms.Label()
        Me.LblSys2 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.LblSys1 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.LblLogg = New System.Windows.Forms.Label()
        Me.CBoxMonitoring = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtMKTConst = New System.Windows.Forms.TextBox()
        Me.TxtBxKonstPres = New System.Windows.Forms.TextBox()
        Me.lbl1kUnitH_result = New System.Windows.Forms.TextBox()
        Me.lblMKT = New System.Windows.Forms.Label()
        Me.lbl1k_HM = New System.Windows.Forms.Label()
        Me.cmbUnitHM = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LblK = New System.Windows.Forms.Label()
        Me.LblPresMan = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LLbl1kUnitEnglish = New System.Windows.Forms.LinkLabel()
        Me.LLbl1kUnitMetrish = New System.Windows.Forms.LinkLabel()
        Me.lbl1k_DG = New System.Windows.Forms.Label()
        Me.lbl1k_DV = New System.Windows.Forms.Label()
        Me.lbl1k_E = New System.Windows.Forms.Label()
        Me.lbl1k_P = New System.Windows.Forms.Label()
        Me.lbl1k_T = New System.Windows.Forms.Label()
        Me.lbl1kUnits = New System.Windows.Forms.Label()
        Me.lbl1k_H = New System.Windows.Forms.Label()
        Me.cmbUnitHumidity = New System.Windows.Forms.ComboBox()
        Me.cmbUnitConcentration = New System.Windows.Forms.ComboBox()
        Me.cmbUnitAbsHumi = New System.Windows.Forms.ComboBox()
        Me.cmbUnitEnthalpie = New System.Windows.Forms.ComboBox()
        Me.cmbUnitPressure = New System.Windows.Forms.ComboBox()
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox()
        Me.lblSet = New System.Windows.Forms.Label()
        Me.LLLQ = New System.Windows.Forms.LinkLabel()
        Me.lblLanquage = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtSynchPath = New System.Windows.Forms.TextBox()
        Me.txtUserEventPath = New System.Windows.Forms.TextBox()
        Me.txtHw4EventPath = New System.Windows.Forms.TextBox()
        Me.txtAlarmPath = New System.Windows.Forms.TextBox()
        Me.txtLogEventPath = New System.Windows.Forms.TextBox()
        Me.txtProtPath = New System.Windows.Forms.TextBox()
        Me.txtSysPath = New System.Windows.Forms.TextBox()
        Me.txtIniPath = New System.Windows.Forms.TextBox()
        Me.txtOnlineLog = New System.Windows.Forms.TextBox()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.btnSynchPath = New System.Windows.Forms.Button()
        Me.lblHW4Synch = New System.Windows.Forms.Label()
        Me.btnUserEventPath = New System.Windows.Forms.Button()
        Me.btnHw4EventPath = New System.Windows.Forms.Button()
        Me.btnAlarmPath = New System.Windows.Forms.Button()
        Me.btnLogEventPath = New System.Windows.Forms.Button()
        Me.btnProtPath = New System.Windows.Forms.Button()
        Me.btnSysPath = New System.Windows.Forms.Button()
        Me.btnIniPath = New System.Windows.Forms.Button()
        Me.btnOnlineLog = New System.Windows.Forms.Button()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.lblAlarmPath = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblE4 = New System.Windows.Forms.Label()
        Me.lblE3 = New System.Windows.Forms.Label()
        Me.lblE = New System.Windows.Forms.Label()
        Me.LblKnf = New System.Windows.Forms.Label()
        Me.LblM = New System.Windows.Forms.Label()
        Me.LblKnf2 = New System.Windows.Forms.Label()
        Me.lblE2 = New System.Windows.Forms.Label()
        Me.lblE1 = New System.Windows.Forms.Label()
        Me.LblM1 = New System.Windows.Forms.Label()
        Me.LblM2 = New System.Windows.Forms.Label()
        Me.LblKnf1 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.pnlChartPrint = New System.Windows.Forms.Panel()
        Me.lblPrintChartTitle = New System.Windows.Forms.Label()
        Me.ckbPrintUserInfo = New System.Windows.Forms.CheckBox()
        Me.ckbPrintProcess = New System.Windows.Forms.CheckBox()
        Me.ckbPrintProbeInfo = New System.Windows.Forms.CheckBox()
        Me.ckbPrintDeviceName = New System.Windows.Forms.CheckBox()
        Me.ckbPrintDeviceSerial = New System.Windows.Forms.CheckBox()
        Me.ckbPrintDeviceVersion = New System.Windows.Forms.CheckBox()
        Me.lblXAxisDesc = New System.Windows.Forms.Label()
        Me.cbXAxisDesc = New System.Windows.Forms.ComboBox()
        Me.cbCombineCharts = New System.Windows.Forms.CheckBox()
        Me.CkBxPic = New System.Windows.Forms.CheckBox()
        Me.LLblRoller = New System.Windows.Forms.LinkLabel()
        Me.lblRoller = New System.Windows.Forms.Label()
        Me.LLblSelect = New System.Windows.Forms.LinkLabel()
        Me.LblSelect = New System.Windows.Forms.Label()
        Me.CBx8 = New System.Windows.Forms.CheckBox()
        Me.CBx2 = New System.Windows.Forms.CheckBox()
        Me.CBx1 = New System.Windows.Forms.CheckBox()
        Me.LLblColor = New System.Windows.Forms.LinkLabel()
        Me.PnlOut = New System.Windows.Forms.Panel()
        Me.PnlIn = New System.Windows.Forms.Panel()
        Me.Graph24 = New System.Windows.Forms.Label()
        Me.Graph23 = New System.Windows.Forms.Label()
        Me.Graph22 = New System.Windows.Forms.Label()
        Me.Graph21 = New System.Windows.Forms.Label()
        Me.Graph20 = New System.Windows.Forms.Label()
        Me.Graph19 = New System.Windows.Forms.Label()
        Me.Graph18 = New System.Windows.Forms.Label()
        Me.Graph17 = New System.Windows.Forms.Label()
        Me.Graph16 = New System.Windows.Forms.Label()
        Me.Graph15 = New System.Windows.Forms.Label()
        Me.Graph14 = New System.Windows.Forms.Label()
        Me.Graph13 = New System.Windows.Forms.Label()
        Me.Graph12 = New System.Windows.Forms.Label()
        Me.Graph11 = New System.Windows.Forms.Label()
        Me.Graph10 = New System.Windows.Forms.Label()
        Me.Graph9 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Graph8 = New System.Windows.Forms.Label()
        Me.Graph7 = New System.Windows.Forms.Label()
        Me.Graph6 = New System.Windows.Forms.Label()
        Me.Graph5 = New System.Windows.Forms.Label()
        Me.Graph4 = New System.Windows.Forms.Label()
        Me.Graph3 = New System.Windows.Forms.Label()
        Me.Graph2 = New System.Windows.Forms.Label()
        Me.Graph1 = New System.Windows.Forms.Label()
        Me.LLblNewColorOut = New System.Windows.Forms.LinkLabel()
        Me.LLblNewColorIn = New System.Windows.Forms.LinkLabel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblColor = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.UCtrlAlarmConfig1 = New HW4.uCtrlAlarmConfig()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CkBxElSign = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CkBP = New System.Windows.Forms.CheckBox()
        Me.CkBP_Open = New System.Windows.Forms.CheckBox()
        Me.LLblOpenEVT = New System.Windows.Forms.LinkLabel()
        Me.LblElSign = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblSign = New System.Windows.Forms.Label()
        Me.CkBxUserSing = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnHelp = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbScaleAuto = New System.Windows.Forms.CheckBox()
        Me.PnlOption.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.pnlChartPrint.SuspendLayout()
        Me.PnlOut.SuspendLayout()
        Me.PnlIn.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(48, 40)
        Me.Panel1.TabIndex = 4
        '
        'PnlOption
        '
        Me.PnlOption.Controls.Add(Me.TabControl1)
        Me.PnlOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlOption.Location = New System.Drawing.Point(0, 0)
        Me.PnlOption.Name = "PnlOption"
        Me.PnlOption.Size = New System.Drawing.Size(1016, 701)
        Me.PnlOption.TabIndex = 5
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1016, 701)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ckbSystray)
        Me.TabPage1.Controls.Add(Me.LblAllgemein)
        Me.TabPage1.Controls.Add(Me.CBxTrend)
        Me.TabPage1.Controls.Add(Me.TxGroupFont)
        Me.TabPage1.Controls.Add(Me.TxSingleFont)
        Me.TabPage1.Controls.Add(Me.LblFontGroup)
        Me.TabPage1.Controls.Add(Me.LblFontSingle)
        Me.TabPage1.Controls.Add(Me.LblDefault)
        Me.TabPage1.Controls.Add(Me.Label81)
        Me.TabPage1.Controls.Add(Me.RBtViewN)
        Me.TabPage1.Controls.Add(Me.RBtViewG)
        Me.TabPage1.Controls.Add(Me.CBxViewPicAll)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.CBxHello)
        Me.TabPage1.Controls.Add(Me.LblVisible)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.CBoxViewChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "XAnsicht"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ckbSystray
        '
        Me.ckbSystray.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ckbSystray.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSystray.Location = New System.Drawing.Point(16, 305)
        Me.ckbSystray.Name = "ckbSystray"
        Me.ckbSystray.Size = New System.Drawing.Size(717, 18)
        Me.ckbSystray.TabIndex = 71
        Me.ckbSystray.Text = "$Nach Start ins Systray minimieren"
        Me.ckbSystray.UseVisualStyleBackColor = False
        '
        'LblAllgemein
        '
        Me.LblAllgemein.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAllgemein.Location = New System.Drawing.Point(16, 79)
        Me.LblAllgemein.Name = "LblAllgemein"
        Me.LblAllgemein.Size = New System.Drawing.Size(669, 16)
        Me.LblAllgemein.TabIndex = 33
        Me.LblAllgemein.Text = "xAllgemein:"
        '
        'CBxTrend
        '
        Me.CBxTrend.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CBxTrend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxTrend.Location = New System.Drawing.Point(16, 236)
        Me.CBxTrend.Name = "CBxTrend"
        Me.CBxTrend.Size = New System.Drawing.Size(717, 18)
        Me.CBxTrend.TabIndex = 70
        Me.CBxTrend.Text = "xTrend darstellen"
        Me.CBxTrend.UseVisualStyleBackColor = False
        '
        'TxGroupFont
        '
        Me.TxGroupFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxGroupFont.Location = New System.Drawing.Point(16, 281)
        Me.TxGroupFont.MaxLength = 2
        Me.TxGroupFont.Name = "TxGroupFont"
        Me.TxGroupFont.Size = New System.Drawing.Size(24, 20)
        Me.TxGroupFont.TabIndex = 69
        Me.TxGroupFont.Text = "10"
        Me.TxGroupFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxSingleFont
        '
        Me.TxSingleFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxSingleFont.Location = New System.Drawing.Point(16, 257)
        Me.TxSingleFont.MaxLength = 2
        Me.TxSingleFont.Name = "TxSingleFont"
        Me.TxSingleFont.Size = New System.Drawing.Size(24, 20)
        Me.TxSingleFont.TabIndex = 69
        Me.TxSingleFont.Text = "10"
        Me.TxSingleFont.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblFontGroup
        '
        Me.LblFontGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblFontGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFontGroup.ForeColor = System.Drawing.Color.Black
        Me.LblFontGroup.Location = New System.Drawing.Point(40, 282)
        Me.LblFontGroup.Name = "LblFontGroup"
        Me.LblFontGroup.Size = New System.Drawing.Size(693, 18)
        Me.LblFontGroup.TabIndex = 67
        Me.LblFontGroup.Text = "xSchriftgrösse Gruppendarstellungen [10..50]"
        Me.LblFontGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblFontSingle
        '
        Me.LblFontSingle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblFontSingle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFontSingle.ForeColor = System.Drawing.Color.Black
        Me.LblFontSingle.Location = New System.Drawing.Point(40, 259)
        Me.LblFontSingle.Name = "LblFontSingle"
        Me.LblFontSingle.Size = New System.Drawing.Size(693, 18)
        Me.LblFontSingle.TabIndex = 67
        Me.LblFontSingle.Text = "xSchriftgrösse Einzelgerätdarstellungen [10..50]"
        Me.LblFontSingle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblDefault
        '
        Me.LblDefault.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDefault.Location = New System.Drawing.Point(16, 189)
        Me.LblDefault.Name = "LblDefault"
        Me.LblDefault.Size = New System.Drawing.Size(669, 16)
        Me.LblDefault.TabIndex = 41
        Me.LblDefault.Text = "xDefaultansicht:"
        '
        'Label81
        '
        Me.Label81.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label81.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(16, 205)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(725, 2)
        Me.Label81.TabIndex = 40
        '
        'RBtViewN
        '
        Me.RBtViewN.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RBtViewN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtViewN.Location = New System.Drawing.Point(208, 213)
        Me.RBtViewN.Name = "RBtViewN"
        Me.RBtViewN.Size = New System.Drawing.Size(525, 18)
        Me.RBtViewN.TabIndex = 8
        Me.RBtViewN.Text = "xNummerisch"
        Me.RBtViewN.UseVisualStyleBackColor = False
        '
        'RBtViewG
        '
        Me.RBtViewG.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RBtViewG.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtViewG.Location = New System.Drawing.Point(16, 213)
        Me.RBtViewG.Name = "RBtViewG"
        Me.RBtViewG.Size = New System.Drawing.Size(192, 18)
        Me.RBtViewG.TabIndex = 6
        Me.RBtViewG.Text = "xGrafisch"
        Me.RBtViewG.UseVisualStyleBackColor = False
        '
        'CBxViewPicAll
        '
        Me.CBxViewPicAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CBxViewPicAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxViewPicAll.Location = New System.Drawing.Point(16, 127)
        Me.CBxViewPicAll.Name = "CBxViewPicAll"
        Me.CBxViewPicAll.Size = New System.Drawing.Size(717, 18)
        Me.CBxViewPicAll.TabIndex = 3
        Me.CBxViewPicAll.Text = "xHintergrundbild HW4 zeigen"
        Me.CBxViewPicAll.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(725, 2)
        Me.Label4.TabIndex = 24
        '
        'CBxHello
        '
        Me.CBxHello.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CBxHello.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxHello.Location = New System.Drawing.Point(16, 40)
        Me.CBxHello.Name = "CBxHello"
        Me.CBxHello.Size = New System.Drawing.Size(717, 18)
        Me.CBxHello.TabIndex = 1
        Me.CBxHello.Text = "xDialog und Menü zeigen"
        Me.CBxHello.UseVisualStyleBackColor = False
        '
        'LblVisible
        '
        Me.LblVisible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVisible.Location = New System.Drawing.Point(16, 16)
        Me.LblVisible.Name = "LblVisible"
        Me.LblVisible.Size = New System.Drawing.Size(669, 16)
        Me.LblVisible.TabIndex = 22
        Me.LblVisible.Text = "xStart Form"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(725, 2)
        Me.Label2.TabIndex = 21
        '
        'CBoxViewChart
        '
        Me.CBoxViewChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CBoxViewChart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBoxViewChart.Location = New System.Drawing.Point(16, 103)
        Me.CBoxViewChart.Name = "CBoxViewChart"
        Me.CBoxViewChart.Size = New System.Drawing.Size(717, 18)
        Me.CBoxViewChart.TabIndex = 2
        Me.CBoxViewChart.Text = "xOnline Grafik zeigen"
        Me.CBoxViewChart.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage3.Controls.Add(Me.cbAutoDetectUSB)
        Me.TabPage3.Controls.Add(Me.LinkLabel2)
        Me.TabPage3.Controls.Add(Me.ckbAutoRun)
        Me.TabPage3.Controls.Add(Me.dtpUpdate)
        Me.TabPage3.Controls.Add(Me.lblUpdate)
        Me.TabPage3.Controls.Add(Me.ckbTimeSynch)
        Me.TabPage3.Controls.Add(Me.lblBluetooth)
        Me.TabPage3.Controls.Add(Me.txtBluetooth)
        Me.TabPage3.Controls.Add(Me.lblSys3)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.ckbInfo)
        Me.TabPage3.Controls.Add(Me.cbQuitAfterWrongPassword)
        Me.TabPage3.Controls.Add(Me.cbPwdBeforeQuit)
        Me.TabPage3.Controls.Add(Me.ChkBxCeck)
        Me.TabPage3.Controls.Add(Me.ChkBPWW)
        Me.TabPage3.Controls.Add(Me.CkBxHW4Err)
        Me.TabPage3.Controls.Add(Me.dtpIntervall)
        Me.TabPage3.Controls.Add(Me.LblBuffer)
        Me.TabPage3.Controls.Add(Me.LblSys2)
        Me.TabPage3.Controls.Add(Me.Label92)
        Me.TabPage3.Controls.Add(Me.LblSys1)
        Me.TabPage3.Controls.Add(Me.Label88)
        Me.TabPage3.Controls.Add(Me.LblLogg)
        Me.TabPage3.Controls.Add(Me.CBoxMonitoring)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "xVerhalten"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblBuffDaysTitle, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBuffHoursTitle, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBuffMinutesTitle, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBuffDays, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBuffHours, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBuffMinutes, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(23, 125)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(373, 26)
        Me.TableLayoutPanel1.TabIndex = 109
        '
        'lblBuffDaysTitle
        '
        Me.lblBuffDaysTitle.AutoSize = True
        Me.lblBuffDaysTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBuffDaysTitle.Location = New System.Drawing.Point(65, 0)
        Me.lblBuffDaysTitle.Name = "lblBuffDaysTitle"
        Me.lblBuffDaysTitle.Size = New System.Drawing.Size(56, 26)
        Me.lblBuffDaysTitle.TabIndex = 0
        Me.lblBuffDaysTitle.Text = "$Tage"
        Me.lblBuffDaysTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuffHoursTitle
        '
        Me.lblBuffHoursTitle.AutoSize = True
        Me.lblBuffHoursTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBuffHoursTitle.Location = New System.Drawing.Point(189, 0)
        Me.lblBuffHoursTitle.Name = "lblBuffHoursTitle"
        Me.lblBuffHoursTitle.Size = New System.Drawing.Size(56, 26)
        Me.lblBuffHoursTitle.TabIndex = 0
        Me.lblBuffHoursTitle.Text = "$Stunden"
        Me.lblBuffHoursTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuffMinutesTitle
        '
        Me.lblBuffMinutesTitle.AutoSize = True
        Me.lblBuffMinutesTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBuffMinutesTitle.Location = New System.Drawing.Point(313, 0)
        Me.lblBuffMinutesTitle.Name = "lblBuffMinutesTitle"
        Me.lblBuffMinutesTitle.Size = New System.Drawing.Size(57, 26)
        Me.lblBuffMinutesTitle.TabIndex = 0
        Me.lblBuffMinutesTitle.Text = "$Minuten"
        Me.lblBuffMinutesTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBuffDays
        '
        Me.tbBuffDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbBuffDays.Location = New System.Drawing.Point(3, 3)
        Me.tbBuffDays.Name = "tbBuffDays"
        Me.tbBuffDays.Size = New System.Drawing.Size(56, 20)
        Me.tbBuffDays.TabIndex = 1
        '
        'tbBuffHours
        '
        Me.tbBuffHours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbBuffHours.Location = New System.Drawing.Point(127, 3)
        Me.tbBuffHours.Name = "tbBuffHours"
        Me.tbBuffHours.Size = New System.Drawing.Size(56, 20)
        Me.tbBuffHours.TabIndex = 1
        '
        'tbBuffMinutes
        '
        Me.tbBuffMinutes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbBuffMinutes.Location = New System.Drawing.Point(251, 3)
        Me.tbBuffMinutes.Name = "tbBuffMinutes"
        Me.tbBuffMinutes.Size = New System.Drawing.Size(56, 20)
        Me.tbBuffMinutes.TabIndex = 1
        '
        'cbAutoDetectUSB
        '
        Me.cbAutoDetectUSB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbAutoDetectUSB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAutoDetectUSB.Location = New System.Drawing.Point(17, 393)
        Me.cbAutoDetectUSB.Name = "cbAutoDetectUSB"
        Me.cbAutoDetectUSB.Size = New System.Drawing.Size(718, 18)
        Me.cbAutoDetectUSB.TabIndex = 108
        Me.cbAutoDetectUSB.Text = "$USB Autodetect"
        Me.cbAutoDetectUSB.UseVisualStyleBackColor = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LinkLabel2.Location = New System.Drawing.Point(315, 109)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(81, 13)
        Me.LinkLabel2.TabIndex = 4
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "$Buffer löschen"
        Me.LinkLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ckbAutoRun
        '
        Me.ckbAutoRun.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ckbAutoRun.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAutoRun.Location = New System.Drawing.Point(17, 414)
        Me.ckbAutoRun.Name = "ckbAutoRun"
        Me.ckbAutoRun.Size = New System.Drawing.Size(718, 18)
        Me.ckbAutoRun.TabIndex = 13
        Me.ckbAutoRun.Text = "$Autorun"
        Me.ckbAutoRun.UseVisualStyleBackColor = False
        '
        'dtpUpdate
        '
        Me.dtpUpdate.CustomFormat = "HH':'mm':'ss"
        Me.dtpUpdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUpdate.Location = New System.Drawing.Point(17, 57)
        Me.dtpUpdate.MaxDate = New Date(3100, 12, 31, 0, 0, 0, 0)
        Me.dtpUpdate.MinDate = New Date(1753, 9, 11, 0, 0, 0, 0)
        Me.dtpUpdate.Name = "dtpUpdate"
        Me.dtpUpdate.ShowUpDown = True
        Me.dtpUpdate.Size = New System.Drawing.Size(72, 20)
        Me.dtpUpdate.TabIndex = 1
        Me.dtpUpdate.Value = New Date(2003, 9, 11, 0, 0, 0, 0)
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblUpdate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdate.Location = New System.Drawing.Point(90, 58)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(646, 18)
        Me.lblUpdate.TabIndex = 107
        Me.lblUpdate.Text = "$Abfrage Intervall"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ckbTimeSynch
        '
        Me.ckbTimeSynch.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ckbTimeSynch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbTimeSynch.Location = New System.Drawing.Point(17, 372)
        Me.ckbTimeSynch.Name = "ckbTimeSynch"
        Me.ckbTimeSynch.Size = New System.Drawing.Size(718, 18)
        Me.ckbTimeSynch.TabIndex = 12
        Me.ckbTimeSynch.Text = "$Automatische Zeitsynchronisation"
        Me.ckbTimeSynch.UseVisualStyleBackColor = False
        '
        'lblBluetooth
        '
        Me.lblBluetooth.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblBluetooth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBluetooth.Location = New System.Drawing.Point(153, 185)
        Me.lblBluetooth.Name = "lblBluetooth"
        Me.lblBluetooth.Size = New System.Drawing.Size(582, 18)
        Me.lblBluetooth.TabIndex = 104
        Me.lblBluetooth.Text = "$Comport für Bluetooth"
        '
        'txtBluetooth
        '
        Me.txtBluetooth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBluetooth.Location = New System.Drawing.Point(17, 183)
        Me.txtBluetooth.MaxLength = 60
        Me.txtBluetooth.Name = "txtBluetooth"
        Me.txtBluetooth.Size = New System.Drawing.Size(136, 20)
        Me.txtBluetooth.TabIndex = 5
        '
        'lblSys3
        '
        Me.lblSys3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSys3.Location = New System.Drawing.Point(17, 159)
        Me.lblSys3.Name = "lblSys3"
        Me.lblSys3.Size = New System.Drawing.Size(702, 16)
        Me.lblSys3.TabIndex = 102
        Me.lblSys3.Text = "$Bluetooth"
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 175)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(726, 2)
        Me.Label14.TabIndex = 101
        '
        'ckbInfo
        '
        Me.ckbInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ckbInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbInfo.Location = New System.Drawing.Point(17, 351)
        Me.ckbInfo.Name = "ckbInfo"
        Me.ckbInfo.Size = New System.Drawing.Size(718, 18)
        Me.ckbInfo.TabIndex = 10
        Me.ckbInfo.Text = "xInformation wenn neue HW4 updat erhätlich sind"
        Me.ckbInfo.UseVisualStyleBackColor = False
        '
        'cbQuitAfterWrongPassword
        '
        Me.cbQuitAfterWrongPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbQuitAfterWrongPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbQuitAfterWrongPassword.Location = New System.Drawing.Point(17, 330)
        Me.cbQuitAfterWrongPassword.Name = "cbQuitAfterWrongPassword"
        Me.cbQuitAfterWrongPassword.Size = New System.Drawing.Size(718, 18)
        Me.cbQuitAfterWrongPassword.TabIndex = 9
        Me.cbQuitAfterWrongPassword.Text = "xBeenden nach 3x falschem Passwort"
        Me.cbQuitAfterWrongPassword.UseVisualStyleBackColor = False
        '
        'cbPwdBeforeQuit
        '
        Me.cbPwdBeforeQuit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cbPwdBeforeQuit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPwdBeforeQuit.Location = New System.Drawing.Point(17, 309)
        Me.cbPwdBeforeQuit.Name = "cbPwdBeforeQuit"
        Me.cbPwdBeforeQuit.Size = New System.Drawing.Size(718, 18)
        Me.cbPwdBeforeQuit.TabIndex = 9
        Me.cbPwdBeforeQuit.Text = "xErneute Passworteingabe vor Applikationsende"
        Me.cbPwdBeforeQuit.UseVisualStyleBackColor = False
        '
        'ChkBxCeck
        '
        Me.ChkBxCeck.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChkBxCeck.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBxCeck.Location = New System.Drawing.Point(17, 288)
        Me.ChkBxCeck.Name = "ChkBxCeck"
        Me.ChkBxCeck.Size = New System.Drawing.Size(718, 18)
        Me.ChkBxCeck.TabIndex = 8
        Me.ChkBxCeck.Text = "xerneute Passworteingabe nach 30 Minuten"
        Me.ChkBxCeck.UseVisualStyleBackColor = False
        '
        'ChkBPWW
        '
        Me.ChkBPWW.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChkBPWW.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBPWW.Location = New System.Drawing.Point(17, 267)
        Me.ChkBPWW.Name = "ChkBPWW"
        Me.ChkBPWW.Size = New System.Drawing.Size(718, 18)
        Me.ChkBPWW.TabIndex = 7
        Me.ChkBPWW.Text = "xPasswortwchsel jeden Monat"
        Me.ChkBPWW.UseVisualStyleBackColor = False
        '
        'CkBxHW4Err
        '
        Me.CkBxHW4Err.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CkBxHW4Err.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBxHW4Err.Location = New System.Drawing.Point(17, 246)
        Me.CkBxHW4Err.Name = "CkBxHW4Err"
        Me.CkBxHW4Err.Size = New System.Drawing.Size(718, 18)
        Me.CkBxHW4Err.TabIndex = 6
        Me.CkBxHW4Err.Text = "xSystemüberwachung aktiviert"
        Me.CkBxHW4Err.UseVisualStyleBackColor = False
        '
        'dtpIntervall
        '
        Me.dtpIntervall.CustomFormat = "HH':'mm':'ss"
        Me.dtpIntervall.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIntervall.Location = New System.Drawing.Point(17, 81)
        Me.dtpIntervall.MaxDate = New Date(3100, 12, 31, 0, 0, 0, 0)
        Me.dtpIntervall.MinDate = New Date(1753, 9, 11, 0, 0, 0, 0)
        Me.dtpIntervall.Name = "dtpIntervall"
        Me.dtpIntervall.ShowUpDown = True
        Me.dtpIntervall.Size = New System.Drawing.Size(72, 20)
        Me.dtpIntervall.TabIndex = 2
        Me.dtpIntervall.Value = New Date(2003, 9, 11, 0, 0, 0, 0)
        '
        'LblBuffer
        '
        Me.LblBuffer.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblBuffer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBuffer.Location = New System.Drawing.Point(17, 104)
        Me.LblBuffer.Name = "LblBuffer"
        Me.LblBuffer.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LblBuffer.Size = New System.Drawing.Size(718, 52)
        Me.LblBuffer.TabIndex = 94
        Me.LblBuffer.Text = "xBuffergösse OnlineSpeicher"
        '
        'LblSys2
        '
        Me.LblSys2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSys2.Location = New System.Drawing.Point(17, 214)
        Me.LblSys2.Name = "LblSys2"
        Me.LblSys2.Size = New System.Drawing.Size(702, 16)
        Me.LblSys2.TabIndex = 46
        Me.LblSys2.Text = "xAutomatik"
        '
        'Label92
        '
        Me.Label92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label92.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(17, 230)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(726, 2)
        Me.Label92.TabIndex = 45
        '
        'LblSys1
        '
        Me.LblSys1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSys1.Location = New System.Drawing.Point(17, 13)
        Me.LblSys1.Name = "LblSys1"
        Me.LblSys1.Size = New System.Drawing.Size(702, 16)
        Me.LblSys1.TabIndex = 42
        Me.LblSys1.Text = "xOnline aufzeichen"
        '
        'Label88
        '
        Me.Label88.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label88.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(17, 29)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(726, 2)
        Me.Label88.TabIndex = 41
        '
        'LblLogg
        '
        Me.LblLogg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblLogg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLogg.Location = New System.Drawing.Point(90, 82)
        Me.LblLogg.Name = "LblLogg"
        Me.LblLogg.Size = New System.Drawing.Size(646, 18)
        Me.LblLogg.TabIndex = 7
        Me.LblLogg.Text = "xLogginterval Monitoring default"
        Me.LblLogg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CBoxMonitoring
        '
        Me.CBoxMonitoring.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CBoxMonitoring.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBoxMonitoring.Location = New System.Drawing.Point(17, 37)
        Me.CBoxMonitoring.Name = "CBoxMonitoring"
        Me.CBoxMonitoring.Size = New System.Drawing.Size(718, 18)
        Me.CBoxMonitoring.TabIndex = 0
        Me.CBoxMonitoring.Text = "xMonitoring aktiviert"
        Me.CBoxMonitoring.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtMKTConst)
        Me.TabPage5.Controls.Add(Me.TxtBxKonstPres)
        Me.TabPage5.Controls.Add(Me.lbl1kUnitH_result)
        Me.TabPage5.Controls.Add(Me.lblMKT)
        Me.TabPage5.Controls.Add(Me.lbl1k_HM)
        Me.TabPage5.Controls.Add(Me.cmbUnitHM)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.LblK)
        Me.TabPage5.Controls.Add(Me.LblPresMan)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.LLbl1kUnitEnglish)
        Me.TabPage5.Controls.Add(Me.LLbl1kUnitMetrish)
        Me.TabPage5.Controls.Add(Me.lbl1k_DG)
        Me.TabPage5.Controls.Add(Me.lbl1k_DV)
        Me.TabPage5.Controls.Add(Me.lbl1k_E)
        Me.TabPage5.Controls.Add(Me.lbl1k_P)
        Me.TabPage5.Controls.Add(Me.lbl1k_T)
        Me.TabPage5.Controls.Add(Me.lbl1kUnits)
        Me.TabPage5.Controls.Add(Me.lbl1k_H)
        Me.TabPage5.Controls.Add(Me.cmbUnitHumidity)
        Me.TabPage5.Controls.Add(Me.cmbUnitConcentration)
        Me.TabPage5.Controls.Add(Me.cmbUnitAbsHumi)
        Me.TabPage5.Controls.Add(Me.cmbUnitEnthalpie)
        Me.TabPage5.Controls.Add(Me.cmbUnitPressure)
        Me.TabPage5.Controls.Add(Me.cmbUnitTemperature)
        Me.TabPage5.Controls.Add(Me.lblSet)
        Me.TabPage5.Controls.Add(Me.LLLQ)
        Me.TabPage5.Controls.Add(Me.lblLanquage)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "xLändereinstellungen"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtMKTConst
        '
        Me.txtMKTConst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMKTConst.Location = New System.Drawing.Point(222, 373)
        Me.txtMKTConst.MaxLength = 8
        Me.txtMKTConst.Name = "txtMKTConst"
        Me.txtMKTConst.Size = New System.Drawing.Size(88, 20)
        Me.txtMKTConst.TabIndex = 79
        '
        'TxtBxKonstPres
        '
        Me.TxtBxKonstPres.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBxKonstPres.Location = New System.Drawing.Point(222, 347)
        Me.TxtBxKonstPres.MaxLength = 8
        Me.TxtBxKonstPres.Name = "TxtBxKonstPres"
        Me.TxtBxKonstPres.Size = New System.Drawing.Size(88, 20)
        Me.TxtBxKonstPres.TabIndex = 12
        '
        'lbl1kUnitH_result
        '
        Me.lbl1kUnitH_result.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kUnitH_result.Location = New System.Drawing.Point(334, 141)
        Me.lbl1kUnitH_result.MaxLength = 4
        Me.lbl1kUnitH_result.Name = "lbl1kUnitH_result"
        Me.lbl1kUnitH_result.Size = New System.Drawing.Size(40, 20)
        Me.lbl1kUnitH_result.TabIndex = 3
        Me.lbl1kUnitH_result.Text = "HH"
        '
        'lblMKT
        '
        Me.lblMKT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMKT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMKT.ForeColor = System.Drawing.Color.Black
        Me.lblMKT.Location = New System.Drawing.Point(16, 375)
        Me.lblMKT.Name = "lblMKT"
        Me.lblMKT.Size = New System.Drawing.Size(200, 18)
        Me.lblMKT.TabIndex = 80
        Me.lblMKT.Text = "$Aktivierungsenergie [kJ/mol]"
        Me.lblMKT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1k_HM
        '
        Me.lbl1k_HM.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_HM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_HM.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_HM.Location = New System.Drawing.Point(16, 286)
        Me.lbl1k_HM.Name = "lbl1k_HM"
        Me.lbl1k_HM.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_HM.TabIndex = 78
        Me.lbl1k_HM.Text = "xHöhe"
        Me.lbl1k_HM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUnitHM
        '
        Me.cmbUnitHM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitHM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitHM.Items.AddRange(New Object() {"xm", "xft"})
        Me.cmbUnitHM.Location = New System.Drawing.Point(222, 285)
        Me.cmbUnitHM.Name = "cmbUnitHM"
        Me.cmbUnitHM.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitHM.TabIndex = 77
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(16, 339)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(722, 2)
        Me.Label24.TabIndex = 76
        '
        'LblK
        '
        Me.LblK.BackColor = System.Drawing.Color.Transparent
        Me.LblK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblK.ForeColor = System.Drawing.Color.Black
        Me.LblK.Location = New System.Drawing.Point(16, 323)
        Me.LblK.Name = "LblK"
        Me.LblK.Size = New System.Drawing.Size(96, 16)
        Me.LblK.TabIndex = 75
        Me.LblK.Text = "xKonstanten"
        '
        'LblPresMan
        '
        Me.LblPresMan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblPresMan.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPresMan.ForeColor = System.Drawing.Color.Black
        Me.LblPresMan.Location = New System.Drawing.Point(16, 348)
        Me.LblPresMan.Name = "LblPresMan"
        Me.LblPresMan.Size = New System.Drawing.Size(200, 18)
        Me.LblPresMan.TabIndex = 74
        Me.LblPresMan.Text = "xDruck"
        Me.LblPresMan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(16, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(722, 2)
        Me.Label23.TabIndex = 73
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(16, 91)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(722, 2)
        Me.Label21.TabIndex = 72
        '
        'LLbl1kUnitEnglish
        '
        Me.LLbl1kUnitEnglish.AutoSize = True
        Me.LLbl1kUnitEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitEnglish.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitEnglish.Location = New System.Drawing.Point(16, 118)
        Me.LLbl1kUnitEnglish.Name = "LLbl1kUnitEnglish"
        Me.LLbl1kUnitEnglish.Size = New System.Drawing.Size(125, 14)
        Me.LLbl1kUnitEnglish.TabIndex = 11
        Me.LLbl1kUnitEnglish.TabStop = True
        Me.LLbl1kUnitEnglish.Text = "xwechseln nach English"
        '
        'LLbl1kUnitMetrish
        '
        Me.LLbl1kUnitMetrish.AutoSize = True
        Me.LLbl1kUnitMetrish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitMetrish.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitMetrish.Location = New System.Drawing.Point(16, 102)
        Me.LLbl1kUnitMetrish.Name = "LLbl1kUnitMetrish"
        Me.LLbl1kUnitMetrish.Size = New System.Drawing.Size(132, 14)
        Me.LLbl1kUnitMetrish.TabIndex = 10
        Me.LLbl1kUnitMetrish.TabStop = True
        Me.LLbl1kUnitMetrish.Text = "xwechseln nach Metrisch"
        '
        'lbl1k_DG
        '
        Me.lbl1k_DG.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_DG.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_DG.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_DG.Location = New System.Drawing.Point(16, 262)
        Me.lbl1k_DG.Name = "lbl1k_DG"
        Me.lbl1k_DG.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_DG.TabIndex = 71
        Me.lbl1k_DG.Text = "xDichte pro Gewicht"
        Me.lbl1k_DG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1k_DV
        '
        Me.lbl1k_DV.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_DV.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_DV.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_DV.Location = New System.Drawing.Point(16, 238)
        Me.lbl1k_DV.Name = "lbl1k_DV"
        Me.lbl1k_DV.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_DV.TabIndex = 70
        Me.lbl1k_DV.Text = "xDichte pro Volumen"
        Me.lbl1k_DV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1k_E
        '
        Me.lbl1k_E.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_E.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_E.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_E.Location = New System.Drawing.Point(16, 214)
        Me.lbl1k_E.Name = "lbl1k_E"
        Me.lbl1k_E.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_E.TabIndex = 69
        Me.lbl1k_E.Text = "xEnthapie"
        Me.lbl1k_E.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1k_P
        '
        Me.lbl1k_P.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_P.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_P.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_P.Location = New System.Drawing.Point(16, 190)
        Me.lbl1k_P.Name = "lbl1k_P"
        Me.lbl1k_P.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_P.TabIndex = 68
        Me.lbl1k_P.Text = "xDruck"
        Me.lbl1k_P.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1k_T
        '
        Me.lbl1k_T.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_T.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_T.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_T.Location = New System.Drawing.Point(16, 166)
        Me.lbl1k_T.Name = "lbl1k_T"
        Me.lbl1k_T.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_T.TabIndex = 67
        Me.lbl1k_T.Text = "xTemperatur"
        Me.lbl1k_T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1kUnits
        '
        Me.lbl1kUnits.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kUnits.ForeColor = System.Drawing.Color.Black
        Me.lbl1kUnits.Location = New System.Drawing.Point(16, 75)
        Me.lbl1kUnits.Name = "lbl1kUnits"
        Me.lbl1kUnits.Size = New System.Drawing.Size(666, 16)
        Me.lbl1kUnits.TabIndex = 66
        Me.lbl1kUnits.Text = "xEinheiten"
        '
        'lbl1k_H
        '
        Me.lbl1k_H.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl1k_H.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_H.ForeColor = System.Drawing.Color.Black
        Me.lbl1k_H.Location = New System.Drawing.Point(16, 142)
        Me.lbl1k_H.Name = "lbl1k_H"
        Me.lbl1k_H.Size = New System.Drawing.Size(200, 18)
        Me.lbl1k_H.TabIndex = 65
        Me.lbl1k_H.Text = "xFeuchte"
        Me.lbl1k_H.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUnitHumidity
        '
        Me.cmbUnitHumidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitHumidity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitHumidity.Items.AddRange(New Object() {"x%", "xAw"})
        Me.cmbUnitHumidity.Location = New System.Drawing.Point(222, 141)
        Me.cmbUnitHumidity.Name = "cmbUnitHumidity"
        Me.cmbUnitHumidity.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitHumidity.TabIndex = 2
        '
        'cmbUnitConcentration
        '
        Me.cmbUnitConcentration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitConcentration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitConcentration.Items.AddRange(New Object() {"xg/kg", "xgr/lb"})
        Me.cmbUnitConcentration.Location = New System.Drawing.Point(222, 261)
        Me.cmbUnitConcentration.Name = "cmbUnitConcentration"
        Me.cmbUnitConcentration.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitConcentration.TabIndex = 8
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"xg/m3", "xgr/ft3"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(222, 237)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 7
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"xkJ/kg", "xBTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(222, 213)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 6
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"xhPa", "xinch HG", "xPSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(222, 189)
        Me.cmbUnitPressure.Name = "cmbUnitPressure"
        Me.cmbUnitPressure.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitPressure.TabIndex = 5
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Items.AddRange(New Object() {"xCelsius ", "xFarenheit"})
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(222, 165)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 4
        '
        'lblSet
        '
        Me.lblSet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSet.Location = New System.Drawing.Point(16, 16)
        Me.lblSet.Name = "lblSet"
        Me.lblSet.Size = New System.Drawing.Size(674, 16)
        Me.lblSet.TabIndex = 49
        Me.lblSet.Text = "xHW4 Einstellung"
        '
        'LLLQ
        '
        Me.LLLQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LLLQ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLLQ.Location = New System.Drawing.Point(222, 40)
        Me.LLLQ.Name = "LLLQ"
        Me.LLLQ.Size = New System.Drawing.Size(504, 18)
        Me.LLLQ.TabIndex = 1
        Me.LLLQ.TabStop = True
        Me.LLLQ.Text = "xDeutsch"
        '
        'lblLanquage
        '
        Me.lblLanquage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLanquage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanquage.Location = New System.Drawing.Point(16, 40)
        Me.lblLanquage.Name = "lblLanquage"
        Me.lblLanquage.Size = New System.Drawing.Size(200, 18)
        Me.lblLanquage.TabIndex = 43
        Me.lblLanquage.Text = "xSprache"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSynchPath)
        Me.TabPage2.Controls.Add(Me.txtUserEventPath)
        Me.TabPage2.Controls.Add(Me.txtHw4EventPath)
        Me.TabPage2.Controls.Add(Me.txtAlarmPath)
        Me.TabPage2.Controls.Add(Me.txtLogEventPath)
        Me.TabPage2.Controls.Add(Me.txtProtPath)
        Me.TabPage2.Controls.Add(Me.txtSysPath)
        Me.TabPage2.Controls.Add(Me.txtIniPath)
        Me.TabPage2.Controls.Add(Me.txtOnlineLog)
        Me.TabPage2.Controls.Add(Me.txtLog)
        Me.TabPage2.Controls.Add(Me.btnSynchPath)
        Me.TabPage2.Controls.Add(Me.lblHW4Synch)
        Me.TabPage2.Controls.Add(Me.btnUserEventPath)
        Me.TabPage2.Controls.Add(Me.btnHw4EventPath)
        Me.TabPage2.Controls.Add(Me.btnAlarmPath)
        Me.TabPage2.Controls.Add(Me.btnLogEventPath)
        Me.TabPage2.Controls.Add(Me.btnProtPath)
        Me.TabPage2.Controls.Add(Me.btnSysPath)
        Me.TabPage2.Controls.Add(Me.btnIniPath)
        Me.TabPage2.Controls.Add(Me.btnOnlineLog)
        Me.TabPage2.Controls.Add(Me.btnLog)
        Me.TabPage2.Controls.Add(Me.lblAlarmPath)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.lblE4)
        Me.TabPage2.Controls.Add(Me.lblE3)
        Me.TabPage2.Controls.Add(Me.lblE)
        Me.TabPage2.Controls.Add(Me.LblKnf)
        Me.TabPage2.Controls.Add(Me.LblM)
        Me.TabPage2.Controls.Add(Me.LblKnf2)
        Me.TabPage2.Controls.Add(Me.lblE2)
        Me.TabPage2.Controls.Add(Me.lblE1)
        Me.TabPage2.Controls.Add(Me.LblM1)
        Me.TabPage2.Controls.Add(Me.LblM2)
        Me.TabPage2.Controls.Add(Me.LblKnf1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "xSpeicherorte für Dateien"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtSynchPath
        '
        Me.txtSynchPath.Location = New System.Drawing.Point(214, 170)
        Me.txtSynchPath.Name = "txtSynchPath"
        Me.txtSynchPath.Size = New System.Drawing.Size(538, 20)
        Me.txtSynchPath.TabIndex = 60
        Me.txtSynchPath.Text = "$C:\"
        '
        'txtUserEventPath
        '
        Me.txtUserEventPath.Location = New System.Drawing.Point(214, 325)
        Me.txtUserEventPath.Name = "txtUserEventPath"
        Me.txtUserEventPath.Size = New System.Drawing.Size(538, 20)
        Me.txtUserEventPath.TabIndex = 57
        Me.txtUserEventPath.Text = "$C:\"
        '
        'txtHw4EventPath
        '
        Me.txtHw4EventPath.Location = New System.Drawing.Point(214, 300)
        Me.txtHw4EventPath.Name = "txtHw4EventPath"
        Me.txtHw4EventPath.Size = New System.Drawing.Size(538, 20)
        Me.txtHw4EventPath.TabIndex = 55
        Me.txtHw4EventPath.Text = "$C:\"
        '
        'txtAlarmPath
        '
        Me.txtAlarmPath.Location = New System.Drawing.Point(214, 275)
        Me.txtAlarmPath.Name = "txtAlarmPath"
        Me.txtAlarmPath.Size = New System.Drawing.Size(538, 20)
        Me.txtAlarmPath.TabIndex = 53
        Me.txtAlarmPath.Text = "$C:\"
        '
        'txtLogEventPath
        '
        Me.txtLogEventPath.Location = New System.Drawing.Point(214, 250)
        Me.txtLogEventPath.Name = "txtLogEventPath"
        Me.txtLogEventPath.Size = New System.Drawing.Size(538, 20)
        Me.txtLogEventPath.TabIndex = 51
        Me.txtLogEventPath.Text = "$C:\"
        '
        'txtProtPath
        '
        Me.txtProtPath.Location = New System.Drawing.Point(214, 225)
        Me.txtProtPath.Name = "txtProtPath"
        Me.txtProtPath.Size = New System.Drawing.Size(538, 20)
        Me.txtProtPath.TabIndex = 49
        Me.txtProtPath.Text = "$C:\"
        '
        'txtSysPath
        '
        Me.txtSysPath.Location = New System.Drawing.Point(214, 144)
        Me.txtSysPath.Name = "txtSysPath"
        Me.txtSysPath.Size = New System.Drawing.Size(538, 20)
        Me.txtSysPath.TabIndex = 47
        Me.txtSysPath.Text = "$C:\"
        '
        'txtIniPath
        '
        Me.txtIniPath.Location = New System.Drawing.Point(214, 119)
        Me.txtIniPath.Name = "txtIniPath"
        Me.txtIniPath.Size = New System.Drawing.Size(538, 20)
        Me.txtIniPath.TabIndex = 45
        Me.txtIniPath.Text = "$C:\"
        '
        'txtOnlineLog
        '
        Me.txtOnlineLog.Location = New System.Drawing.Point(214, 63)
        Me.txtOnlineLog.Name = "txtOnlineLog"
        Me.txtOnlineLog.Size = New System.Drawing.Size(538, 20)
        Me.txtOnlineLog.TabIndex = 43
        Me.txtOnlineLog.Text = "$C:\"
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(214, 39)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.Size = New System.Drawing.Size(538, 20)
        Me.txtLog.TabIndex = 41
        Me.txtLog.Text = "$C:\"
        '
        'btnSynchPath
        '
        Me.btnSynchPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSynchPath.Location = New System.Drawing.Point(758, 170)
        Me.btnSynchPath.Name = "btnSynchPath"
        Me.btnSynchPath.Size = New System.Drawing.Size(30, 20)
        Me.btnSynchPath.TabIndex = 59
        Me.btnSynchPath.Text = "..."
        Me.btnSynchPath.UseVisualStyleBackColor = True
        '
        'lblHW4Synch
        '
        Me.lblHW4Synch.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblHW4Synch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHW4Synch.Location = New System.Drawing.Point(16, 171)
        Me.lblHW4Synch.Name = "lblHW4Synch"
        Me.lblHW4Synch.Size = New System.Drawing.Size(195, 18)
        Me.lblHW4Synch.TabIndex = 58
        Me.lblHW4Synch.Text = "$HW4 Synch"
        Me.lblHW4Synch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUserEventPath
        '
        Me.btnUserEventPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUserEventPath.Location = New System.Drawing.Point(758, 325)
        Me.btnUserEventPath.Name = "btnUserEventPath"
        Me.btnUserEventPath.Size = New System.Drawing.Size(30, 20)
        Me.btnUserEventPath.TabIndex = 56
        Me.btnUserEventPath.Text = "..."
        Me.btnUserEventPath.UseVisualStyleBackColor = True
        '
        'btnHw4EventPath
        '
        Me.btnHw4EventPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHw4EventPath.Location = New System.Drawing.Point(758, 300)
        Me.btnHw4EventPath.Name = "btnHw4EventPath"
        Me.btnHw4EventPath.Size = New System.Drawing.Size(30, 20)
        Me.btnHw4EventPath.TabIndex = 54
        Me.btnHw4EventPath.Text = "..."
        Me.btnHw4EventPath.UseVisualStyleBackColor = True
        '
        'btnAlarmPath
        '
        Me.btnAlarmPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlarmPath.Location = New System.Drawing.Point(758, 275)
        Me.btnAlarmPath.Name = "btnAlarmPath"
        Me.btnAlarmPath.Size = New System.Drawing.Size(30, 20)
        Me.btnAlarmPath.TabIndex = 52
        Me.btnAlarmPath.Text = "..."
        Me.btnAlarmPath.UseVisualStyleBackColor = True
        '
        'btnLogEventPath
        '
        Me.btnLogEventPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogEventPath.Location = New System.Drawing.Point(758, 250)
        Me.btnLogEventPath.Name = "btnLogEventPath"
        Me.btnLogEventPath.Size = New System.Drawing.Size(30, 20)
        Me.btnLogEventPath.TabIndex = 50
        Me.btnLogEventPath.Text = "..."
        Me.btnLogEventPath.UseVisualStyleBackColor = True
        '
        'btnProtPath
        '
        Me.btnProtPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProtPath.Location = New System.Drawing.Point(758, 225)
        Me.btnProtPath.Name = "btnProtPath"
        Me.btnProtPath.Size = New System.Drawing.Size(30, 20)
        Me.btnProtPath.TabIndex = 48
        Me.btnProtPath.Text = "..."
        Me.btnProtPath.UseVisualStyleBackColor = True
        '
        'btnSysPath
        '
        Me.btnSysPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSysPath.Location = New System.Drawing.Point(758, 144)
        Me.btnSysPath.Name = "btnSysPath"
        Me.btnSysPath.Size = New System.Drawing.Size(30, 20)
        Me.btnSysPath.TabIndex = 46
        Me.btnSysPath.Text = "..."
        Me.btnSysPath.UseVisualStyleBackColor = True
        '
        'btnIniPath
        '
        Me.btnIniPath.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIniPath.Location = New System.Drawing.Point(758, 119)
        Me.btnIniPath.Name = "btnIniPath"
        Me.btnIniPath.Size = New System.Drawing.Size(30, 20)
        Me.btnIniPath.TabIndex = 44
        Me.btnIniPath.Text = "..."
        Me.btnIniPath.UseVisualStyleBackColor = True
        '
        'btnOnlineLog
        '
        Me.btnOnlineLog.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOnlineLog.Location = New System.Drawing.Point(758, 63)
        Me.btnOnlineLog.Name = "btnOnlineLog"
        Me.btnOnlineLog.Size = New System.Drawing.Size(30, 20)
        Me.btnOnlineLog.TabIndex = 42
        Me.btnOnlineLog.Text = "..."
        Me.btnOnlineLog.UseVisualStyleBackColor = True
        '
        'btnLog
        '
        Me.btnLog.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLog.Location = New System.Drawing.Point(758, 39)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(30, 20)
        Me.btnLog.TabIndex = 40
        Me.btnLog.Text = "..."
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'lblAlarmPath
        '
        Me.lblAlarmPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAlarmPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmPath.Location = New System.Drawing.Point(16, 276)
        Me.lblAlarmPath.Name = "lblAlarmPath"
        Me.lblAlarmPath.Size = New System.Drawing.Size(195, 18)
        Me.lblAlarmPath.TabIndex = 38
        Me.lblAlarmPath.Text = "$Alarm Datien"
        Me.lblAlarmPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(16, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(768, 2)
        Me.Label22.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(768, 2)
        Me.Label5.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(768, 2)
        Me.Label6.TabIndex = 24
        '
        'lblE4
        '
        Me.lblE4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblE4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE4.Location = New System.Drawing.Point(16, 326)
        Me.lblE4.Name = "lblE4"
        Me.lblE4.Size = New System.Drawing.Size(195, 18)
        Me.lblE4.TabIndex = 32
        Me.lblE4.Text = "xEventdaten Benutzer"
        Me.lblE4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblE3
        '
        Me.lblE3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblE3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE3.Location = New System.Drawing.Point(16, 301)
        Me.lblE3.Name = "lblE3"
        Me.lblE3.Size = New System.Drawing.Size(195, 18)
        Me.lblE3.TabIndex = 30
        Me.lblE3.Text = "xEventdaten HW4"
        Me.lblE3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblE
        '
        Me.lblE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE.Location = New System.Drawing.Point(16, 202)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(720, 16)
        Me.lblE.TabIndex = 27
        Me.lblE.Text = "xEreignisse"
        '
        'LblKnf
        '
        Me.LblKnf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKnf.Location = New System.Drawing.Point(16, 97)
        Me.LblKnf.Name = "LblKnf"
        Me.LblKnf.Size = New System.Drawing.Size(720, 16)
        Me.LblKnf.TabIndex = 26
        Me.LblKnf.Text = "xKonfiguration"
        '
        'LblM
        '
        Me.LblM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblM.Location = New System.Drawing.Point(16, 16)
        Me.LblM.Name = "LblM"
        Me.LblM.Size = New System.Drawing.Size(720, 16)
        Me.LblM.TabIndex = 25
        Me.LblM.Text = "xMessen"
        '
        'LblKnf2
        '
        Me.LblKnf2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblKnf2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKnf2.Location = New System.Drawing.Point(16, 145)
        Me.LblKnf2.Name = "LblKnf2"
        Me.LblKnf2.Size = New System.Drawing.Size(195, 18)
        Me.LblKnf2.TabIndex = 6
        Me.LblKnf2.Text = "xSytemdaten Geräte"
        Me.LblKnf2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblE2
        '
        Me.lblE2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblE2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE2.Location = New System.Drawing.Point(16, 251)
        Me.lblE2.Name = "lblE2"
        Me.lblE2.Size = New System.Drawing.Size(195, 18)
        Me.lblE2.TabIndex = 5
        Me.lblE2.Text = "xEventdaten Logger"
        Me.lblE2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblE1
        '
        Me.lblE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblE1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE1.Location = New System.Drawing.Point(16, 226)
        Me.lblE1.Name = "lblE1"
        Me.lblE1.Size = New System.Drawing.Size(195, 18)
        Me.lblE1.TabIndex = 4
        Me.lblE1.Text = "xProtokolle"
        Me.lblE1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblM1
        '
        Me.LblM1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblM1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblM1.Location = New System.Drawing.Point(16, 40)
        Me.LblM1.Name = "LblM1"
        Me.LblM1.Size = New System.Drawing.Size(195, 18)
        Me.LblM1.TabIndex = 3
        Me.LblM1.Text = "xMessdaten Logger"
        Me.LblM1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblM2
        '
        Me.LblM2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblM2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblM2.Location = New System.Drawing.Point(16, 64)
        Me.LblM2.Name = "LblM2"
        Me.LblM2.Size = New System.Drawing.Size(195, 18)
        Me.LblM2.TabIndex = 2
        Me.LblM2.Text = "xMessdaten Online Aufzeichen"
        Me.LblM2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblKnf1
        '
        Me.LblKnf1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblKnf1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKnf1.Location = New System.Drawing.Point(16, 121)
        Me.LblKnf1.Name = "LblKnf1"
        Me.LblKnf1.Size = New System.Drawing.Size(195, 18)
        Me.LblKnf1.TabIndex = 0
        Me.LblKnf1.Text = "xKonfiguration(INI)"
        Me.LblKnf1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.pnlChartPrint)
        Me.TabPage4.Controls.Add(Me.lblXAxisDesc)
        Me.TabPage4.Controls.Add(Me.cbXAxisDesc)
        Me.TabPage4.Controls.Add(Me.cbScaleAuto)
        Me.TabPage4.Controls.Add(Me.cbCombineCharts)
        Me.TabPage4.Controls.Add(Me.CkBxPic)
        Me.TabPage4.Controls.Add(Me.LLblRoller)
        Me.TabPage4.Controls.Add(Me.lblRoller)
        Me.TabPage4.Controls.Add(Me.LLblSelect)
        Me.TabPage4.Controls.Add(Me.LblSelect)
        Me.TabPage4.Controls.Add(Me.CBx8)
        Me.TabPage4.Controls.Add(Me.CBx2)
        Me.TabPage4.Controls.Add(Me.CBx1)
        Me.TabPage4.Controls.Add(Me.LLblColor)
        Me.TabPage4.Controls.Add(Me.PnlOut)
        Me.TabPage4.Controls.Add(Me.LLblNewColorOut)
        Me.TabPage4.Controls.Add(Me.LLblNewColorIn)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.LblTitle)
        Me.TabPage4.Controls.Add(Me.LblColor)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "xGrafik"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'pnlChartPrint
        '
        Me.pnlChartPrint.Controls.Add(Me.lblPrintChartTitle)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintUserInfo)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintProcess)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintProbeInfo)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintDeviceName)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintDeviceSerial)
        Me.pnlChartPrint.Controls.Add(Me.ckbPrintDeviceVersion)
        Me.pnlChartPrint.Location = New System.Drawing.Point(390, 169)
        Me.pnlChartPrint.Name = "pnlChartPrint"
        Me.pnlChartPrint.Size = New System.Drawing.Size(452, 174)
        Me.pnlChartPrint.TabIndex = 68
        '
        'lblPrintChartTitle
        '
        Me.lblPrintChartTitle.AutoSize = True
        Me.lblPrintChartTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintChartTitle.Location = New System.Drawing.Point(3, 10)
        Me.lblPrintChartTitle.Name = "lblPrintChartTitle"
        Me.lblPrintChartTitle.Size = New System.Drawing.Size(88, 14)
        Me.lblPrintChartTitle.TabIndex = 62
        Me.lblPrintChartTitle.Text = "$Chart Ausdruck"
        '
        'ckbPrintUserInfo
        '
        Me.ckbPrintUserInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintUserInfo.Location = New System.Drawing.Point(5, 126)
        Me.ckbPrintUserInfo.Name = "ckbPrintUserInfo"
        Me.ckbPrintUserInfo.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintUserInfo.TabIndex = 67
        Me.ckbPrintUserInfo.Text = "$User Info"
        '
        'ckbPrintProcess
        '
        Me.ckbPrintProcess.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintProcess.Location = New System.Drawing.Point(5, 36)
        Me.ckbPrintProcess.Name = "ckbPrintProcess"
        Me.ckbPrintProcess.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintProcess.TabIndex = 61
        Me.ckbPrintProcess.Text = "$Prozess Name"
        '
        'ckbPrintProbeInfo
        '
        Me.ckbPrintProbeInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintProbeInfo.Location = New System.Drawing.Point(5, 108)
        Me.ckbPrintProbeInfo.Name = "ckbPrintProbeInfo"
        Me.ckbPrintProbeInfo.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintProbeInfo.TabIndex = 66
        Me.ckbPrintProbeInfo.Text = "$Fühler Info"
        '
        'ckbPrintDeviceName
        '
        Me.ckbPrintDeviceName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintDeviceName.Location = New System.Drawing.Point(5, 54)
        Me.ckbPrintDeviceName.Name = "ckbPrintDeviceName"
        Me.ckbPrintDeviceName.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintDeviceName.TabIndex = 63
        Me.ckbPrintDeviceName.Text = "$Device Name"
        '
        'ckbPrintDeviceSerial
        '
        Me.ckbPrintDeviceSerial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintDeviceSerial.Location = New System.Drawing.Point(5, 90)
        Me.ckbPrintDeviceSerial.Name = "ckbPrintDeviceSerial"
        Me.ckbPrintDeviceSerial.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintDeviceSerial.TabIndex = 65
        Me.ckbPrintDeviceSerial.Text = "$Device Serienummer"
        '
        'ckbPrintDeviceVersion
        '
        Me.ckbPrintDeviceVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbPrintDeviceVersion.Location = New System.Drawing.Point(5, 72)
        Me.ckbPrintDeviceVersion.Name = "ckbPrintDeviceVersion"
        Me.ckbPrintDeviceVersion.Size = New System.Drawing.Size(415, 18)
        Me.ckbPrintDeviceVersion.TabIndex = 64
        Me.ckbPrintDeviceVersion.Text = "$Device Version"
        '
        'lblXAxisDesc
        '
        Me.lblXAxisDesc.AutoSize = True
        Me.lblXAxisDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXAxisDesc.Location = New System.Drawing.Point(22, 418)
        Me.lblXAxisDesc.Name = "lblXAxisDesc"
        Me.lblXAxisDesc.Size = New System.Drawing.Size(124, 14)
        Me.lblXAxisDesc.TabIndex = 60
        Me.lblXAxisDesc.Text = "xX-Achse Beschriftung:"
        '
        'cbXAxisDesc
        '
        Me.cbXAxisDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbXAxisDesc.Items.AddRange(New Object() {"xAutomatisch", "xZeit + Sekunden", "xZeit", "xDatum + Zeit", "xDatum"})
        Me.cbXAxisDesc.Location = New System.Drawing.Point(22, 434)
        Me.cbXAxisDesc.Name = "cbXAxisDesc"
        Me.cbXAxisDesc.Size = New System.Drawing.Size(121, 21)
        Me.cbXAxisDesc.TabIndex = 59
        '
        'cbCombineCharts
        '
        Me.cbCombineCharts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCombineCharts.Location = New System.Drawing.Point(390, 132)
        Me.cbCombineCharts.Name = "cbCombineCharts"
        Me.cbCombineCharts.Size = New System.Drawing.Size(452, 18)
        Me.cbCombineCharts.TabIndex = 1
        Me.cbCombineCharts.Text = "xCharts combine"
        '
        'CkBxPic
        '
        Me.CkBxPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBxPic.Location = New System.Drawing.Point(390, 114)
        Me.CkBxPic.Name = "CkBxPic"
        Me.CkBxPic.Size = New System.Drawing.Size(452, 18)
        Me.CkBxPic.TabIndex = 1
        Me.CkBxPic.Text = "xZeige Hintegund Bild"
        '
        'LLblRoller
        '
        Me.LLblRoller.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblRoller.Location = New System.Drawing.Point(19, 382)
        Me.LLblRoller.Name = "LLblRoller"
        Me.LLblRoller.Size = New System.Drawing.Size(144, 18)
        Me.LLblRoller.TabIndex = 6
        Me.LLblRoller.TabStop = True
        Me.LLblRoller.Text = "xRoller"
        '
        'lblRoller
        '
        Me.lblRoller.BackColor = System.Drawing.Color.Black
        Me.lblRoller.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRoller.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoller.Location = New System.Drawing.Point(164, 389)
        Me.lblRoller.Name = "lblRoller"
        Me.lblRoller.Size = New System.Drawing.Size(136, 4)
        Me.lblRoller.TabIndex = 54
        '
        'LLblSelect
        '
        Me.LLblSelect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblSelect.Location = New System.Drawing.Point(19, 355)
        Me.LLblSelect.Name = "LLblSelect"
        Me.LLblSelect.Size = New System.Drawing.Size(144, 18)
        Me.LLblSelect.TabIndex = 5
        Me.LLblSelect.TabStop = True
        Me.LLblSelect.Text = "xSelektierter Graph"
        '
        'LblSelect
        '
        Me.LblSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblSelect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelect.Location = New System.Drawing.Point(164, 362)
        Me.LblSelect.Name = "LblSelect"
        Me.LblSelect.Size = New System.Drawing.Size(136, 4)
        Me.LblSelect.TabIndex = 52
        '
        'CBx8
        '
        Me.CBx8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx8.Location = New System.Drawing.Point(390, 96)
        Me.CBx8.Name = "CBx8"
        Me.CBx8.Size = New System.Drawing.Size(452, 18)
        Me.CBx8.TabIndex = 14
        Me.CBx8.Text = "xGrafik Beschleunigung ein"
        '
        'CBx2
        '
        Me.CBx2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx2.Location = New System.Drawing.Point(390, 78)
        Me.CBx2.Name = "CBx2"
        Me.CBx2.Size = New System.Drawing.Size(452, 18)
        Me.CBx2.TabIndex = 8
        Me.CBx2.Text = "xHorizontal Grid anzeigen"
        '
        'CBx1
        '
        Me.CBx1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1.Location = New System.Drawing.Point(390, 60)
        Me.CBx1.Name = "CBx1"
        Me.CBx1.Size = New System.Drawing.Size(452, 18)
        Me.CBx1.TabIndex = 7
        Me.CBx1.Text = "xVertikal Grid anzeigen"
        '
        'LLblColor
        '
        Me.LLblColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblColor.Location = New System.Drawing.Point(19, 332)
        Me.LLblColor.Name = "LLblColor"
        Me.LLblColor.Size = New System.Drawing.Size(144, 18)
        Me.LLblColor.TabIndex = 4
        Me.LLblColor.TabStop = True
        Me.LLblColor.Text = "xGrid Farbe"
        '
        'PnlOut
        '
        Me.PnlOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PnlOut.Controls.Add(Me.PnlIn)
        Me.PnlOut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlOut.Location = New System.Drawing.Point(16, 60)
        Me.PnlOut.Name = "PnlOut"
        Me.PnlOut.Size = New System.Drawing.Size(338, 205)
        Me.PnlOut.TabIndex = 41
        '
        'PnlIn
        '
        Me.PnlIn.BackColor = System.Drawing.Color.White
        Me.PnlIn.Controls.Add(Me.Graph24)
        Me.PnlIn.Controls.Add(Me.Graph23)
        Me.PnlIn.Controls.Add(Me.Graph22)
        Me.PnlIn.Controls.Add(Me.Graph21)
        Me.PnlIn.Controls.Add(Me.Graph20)
        Me.PnlIn.Controls.Add(Me.Graph19)
        Me.PnlIn.Controls.Add(Me.Graph18)
        Me.PnlIn.Controls.Add(Me.Graph17)
        Me.PnlIn.Controls.Add(Me.Graph16)
        Me.PnlIn.Controls.Add(Me.Graph15)
        Me.PnlIn.Controls.Add(Me.Graph14)
        Me.PnlIn.Controls.Add(Me.Graph13)
        Me.PnlIn.Controls.Add(Me.Graph12)
        Me.PnlIn.Controls.Add(Me.Graph11)
        Me.PnlIn.Controls.Add(Me.Graph10)
        Me.PnlIn.Controls.Add(Me.Graph9)
        Me.PnlIn.Controls.Add(Me.Label70)
        Me.PnlIn.Controls.Add(Me.Label71)
        Me.PnlIn.Controls.Add(Me.Label72)
        Me.PnlIn.Controls.Add(Me.Label73)
        Me.PnlIn.Controls.Add(Me.Label74)
        Me.PnlIn.Controls.Add(Me.Label75)
        Me.PnlIn.Controls.Add(Me.Label76)
        Me.PnlIn.Controls.Add(Me.Label77)
        Me.PnlIn.Controls.Add(Me.Label62)
        Me.PnlIn.Controls.Add(Me.Label63)
        Me.PnlIn.Controls.Add(Me.Label64)
        Me.PnlIn.Controls.Add(Me.Label65)
        Me.PnlIn.Controls.Add(Me.Label66)
        Me.PnlIn.Controls.Add(Me.Label67)
        Me.PnlIn.Controls.Add(Me.Label68)
        Me.PnlIn.Controls.Add(Me.Label69)
        Me.PnlIn.Controls.Add(Me.Label58)
        Me.PnlIn.Controls.Add(Me.Label59)
        Me.PnlIn.Controls.Add(Me.Label60)
        Me.PnlIn.Controls.Add(Me.Label61)
        Me.PnlIn.Controls.Add(Me.Label56)
        Me.PnlIn.Controls.Add(Me.Label57)
        Me.PnlIn.Controls.Add(Me.Label55)
        Me.PnlIn.Controls.Add(Me.Label54)
        Me.PnlIn.Controls.Add(Me.Graph8)
        Me.PnlIn.Controls.Add(Me.Graph7)
        Me.PnlIn.Controls.Add(Me.Graph6)
        Me.PnlIn.Controls.Add(Me.Graph5)
        Me.PnlIn.Controls.Add(Me.Graph4)
        Me.PnlIn.Controls.Add(Me.Graph3)
        Me.PnlIn.Controls.Add(Me.Graph2)
        Me.PnlIn.Controls.Add(Me.Graph1)
        Me.PnlIn.Location = New System.Drawing.Point(52, 34)
        Me.PnlIn.Name = "PnlIn"
        Me.PnlIn.Size = New System.Drawing.Size(220, 116)
        Me.PnlIn.TabIndex = 37
        '
        'Graph24
        '
        Me.Graph24.BackColor = System.Drawing.Color.Red
        Me.Graph24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph24.Location = New System.Drawing.Point(168, 92)
        Me.Graph24.Name = "Graph24"
        Me.Graph24.Size = New System.Drawing.Size(32, 4)
        Me.Graph24.TabIndex = 63
        '
        'Graph23
        '
        Me.Graph23.BackColor = System.Drawing.Color.Red
        Me.Graph23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph23.Location = New System.Drawing.Point(168, 80)
        Me.Graph23.Name = "Graph23"
        Me.Graph23.Size = New System.Drawing.Size(32, 4)
        Me.Graph23.TabIndex = 62
        '
        'Graph22
        '
        Me.Graph22.BackColor = System.Drawing.Color.Red
        Me.Graph22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph22.Location = New System.Drawing.Point(168, 68)
        Me.Graph22.Name = "Graph22"
        Me.Graph22.Size = New System.Drawing.Size(32, 4)
        Me.Graph22.TabIndex = 61
        '
        'Graph21
        '
        Me.Graph21.BackColor = System.Drawing.Color.Red
        Me.Graph21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph21.Location = New System.Drawing.Point(168, 56)
        Me.Graph21.Name = "Graph21"
        Me.Graph21.Size = New System.Drawing.Size(32, 4)
        Me.Graph21.TabIndex = 60
        '
        'Graph20
        '
        Me.Graph20.BackColor = System.Drawing.Color.Red
        Me.Graph20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph20.Location = New System.Drawing.Point(168, 44)
        Me.Graph20.Name = "Graph20"
        Me.Graph20.Size = New System.Drawing.Size(32, 4)
        Me.Graph20.TabIndex = 59
        '
        'Graph19
        '
        Me.Graph19.BackColor = System.Drawing.Color.Red
        Me.Graph19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph19.Location = New System.Drawing.Point(168, 32)
        Me.Graph19.Name = "Graph19"
        Me.Graph19.Size = New System.Drawing.Size(32, 4)
        Me.Graph19.TabIndex = 58
        '
        'Graph18
        '
        Me.Graph18.BackColor = System.Drawing.Color.Red
        Me.Graph18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph18.Location = New System.Drawing.Point(168, 20)
        Me.Graph18.Name = "Graph18"
        Me.Graph18.Size = New System.Drawing.Size(32, 4)
        Me.Graph18.TabIndex = 57
        '
        'Graph17
        '
        Me.Graph17.BackColor = System.Drawing.Color.Red
        Me.Graph17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph17.Location = New System.Drawing.Point(168, 8)
        Me.Graph17.Name = "Graph17"
        Me.Graph17.Size = New System.Drawing.Size(32, 4)
        Me.Graph17.TabIndex = 56
        '
        'Graph16
        '
        Me.Graph16.BackColor = System.Drawing.Color.Red
        Me.Graph16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph16.Location = New System.Drawing.Point(96, 92)
        Me.Graph16.Name = "Graph16"
        Me.Graph16.Size = New System.Drawing.Size(32, 4)
        Me.Graph16.TabIndex = 55
        '
        'Graph15
        '
        Me.Graph15.BackColor = System.Drawing.Color.Red
        Me.Graph15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph15.Location = New System.Drawing.Point(96, 80)
        Me.Graph15.Name = "Graph15"
        Me.Graph15.Size = New System.Drawing.Size(32, 4)
        Me.Graph15.TabIndex = 54
        '
        'Graph14
        '
        Me.Graph14.BackColor = System.Drawing.Color.Red
        Me.Graph14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph14.Location = New System.Drawing.Point(96, 68)
        Me.Graph14.Name = "Graph14"
        Me.Graph14.Size = New System.Drawing.Size(32, 4)
        Me.Graph14.TabIndex = 53
        '
        'Graph13
        '
        Me.Graph13.BackColor = System.Drawing.Color.Red
        Me.Graph13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph13.Location = New System.Drawing.Point(96, 56)
        Me.Graph13.Name = "Graph13"
        Me.Graph13.Size = New System.Drawing.Size(32, 4)
        Me.Graph13.TabIndex = 52
        '
        'Graph12
        '
        Me.Graph12.BackColor = System.Drawing.Color.Red
        Me.Graph12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph12.Location = New System.Drawing.Point(96, 44)
        Me.Graph12.Name = "Graph12"
        Me.Graph12.Size = New System.Drawing.Size(32, 4)
        Me.Graph12.TabIndex = 51
        '
        'Graph11
        '
        Me.Graph11.BackColor = System.Drawing.Color.Red
        Me.Graph11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph11.Location = New System.Drawing.Point(96, 32)
        Me.Graph11.Name = "Graph11"
        Me.Graph11.Size = New System.Drawing.Size(32, 4)
        Me.Graph11.TabIndex = 50
        '
        'Graph10
        '
        Me.Graph10.BackColor = System.Drawing.Color.Red
        Me.Graph10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph10.Location = New System.Drawing.Point(96, 20)
        Me.Graph10.Name = "Graph10"
        Me.Graph10.Size = New System.Drawing.Size(32, 4)
        Me.Graph10.TabIndex = 49
        '
        'Graph9
        '
        Me.Graph9.BackColor = System.Drawing.Color.Red
        Me.Graph9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph9.Location = New System.Drawing.Point(96, 8)
        Me.Graph9.Name = "Graph9"
        Me.Graph9.Size = New System.Drawing.Size(32, 4)
        Me.Graph9.TabIndex = 48
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(144, 88)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(24, 16)
        Me.Label70.TabIndex = 47
        Me.Label70.Text = "24"
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(144, 76)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(24, 16)
        Me.Label71.TabIndex = 46
        Me.Label71.Text = "23"
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(144, 64)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(24, 16)
        Me.Label72.TabIndex = 45
        Me.Label72.Text = "22"
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(144, 52)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(24, 16)
        Me.Label73.TabIndex = 44
        Me.Label73.Text = "21"
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(144, 40)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(24, 16)
        Me.Label74.TabIndex = 43
        Me.Label74.Text = "20"
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(144, 28)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(24, 16)
        Me.Label75.TabIndex = 42
        Me.Label75.Text = "19"
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(144, 16)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(24, 16)
        Me.Label76.TabIndex = 41
        Me.Label76.Text = "18"
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(144, 4)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(24, 16)
        Me.Label77.TabIndex = 40
        Me.Label77.Text = "17"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(72, 88)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(24, 16)
        Me.Label62.TabIndex = 39
        Me.Label62.Text = "16"
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(72, 76)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(24, 16)
        Me.Label63.TabIndex = 38
        Me.Label63.Text = "15"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(72, 64)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(24, 16)
        Me.Label64.TabIndex = 37
        Me.Label64.Text = "14"
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(72, 52)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(24, 16)
        Me.Label65.TabIndex = 36
        Me.Label65.Text = "13"
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(72, 40)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(24, 16)
        Me.Label66.TabIndex = 35
        Me.Label66.Text = "12"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(72, 28)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(24, 16)
        Me.Label67.TabIndex = 34
        Me.Label67.Text = "11"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(72, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(24, 16)
        Me.Label68.TabIndex = 33
        Me.Label68.Text = "10"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(72, 4)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(24, 16)
        Me.Label69.TabIndex = 32
        Me.Label69.Text = "  9"
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(8, 88)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(8, 16)
        Me.Label58.TabIndex = 31
        Me.Label58.Text = "8"
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(8, 76)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(8, 16)
        Me.Label59.TabIndex = 30
        Me.Label59.Text = "7"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(8, 64)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(8, 16)
        Me.Label60.TabIndex = 29
        Me.Label60.Text = "6"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(8, 52)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(8, 16)
        Me.Label61.TabIndex = 28
        Me.Label61.Text = "5"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(8, 40)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(8, 16)
        Me.Label56.TabIndex = 27
        Me.Label56.Text = "4"
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 28)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(8, 16)
        Me.Label57.TabIndex = 26
        Me.Label57.Text = "3"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(8, 16)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(8, 16)
        Me.Label55.TabIndex = 25
        Me.Label55.Text = "2"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(8, 4)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(8, 16)
        Me.Label54.TabIndex = 24
        Me.Label54.Text = "1"
        '
        'Graph8
        '
        Me.Graph8.BackColor = System.Drawing.Color.Red
        Me.Graph8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph8.Location = New System.Drawing.Point(24, 92)
        Me.Graph8.Name = "Graph8"
        Me.Graph8.Size = New System.Drawing.Size(32, 4)
        Me.Graph8.TabIndex = 7
        '
        'Graph7
        '
        Me.Graph7.BackColor = System.Drawing.Color.Red
        Me.Graph7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph7.Location = New System.Drawing.Point(24, 80)
        Me.Graph7.Name = "Graph7"
        Me.Graph7.Size = New System.Drawing.Size(32, 4)
        Me.Graph7.TabIndex = 6
        '
        'Graph6
        '
        Me.Graph6.BackColor = System.Drawing.Color.Red
        Me.Graph6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph6.Location = New System.Drawing.Point(24, 68)
        Me.Graph6.Name = "Graph6"
        Me.Graph6.Size = New System.Drawing.Size(32, 4)
        Me.Graph6.TabIndex = 5
        '
        'Graph5
        '
        Me.Graph5.BackColor = System.Drawing.Color.Red
        Me.Graph5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph5.Location = New System.Drawing.Point(24, 56)
        Me.Graph5.Name = "Graph5"
        Me.Graph5.Size = New System.Drawing.Size(32, 4)
        Me.Graph5.TabIndex = 4
        '
        'Graph4
        '
        Me.Graph4.BackColor = System.Drawing.Color.Red
        Me.Graph4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph4.Location = New System.Drawing.Point(24, 44)
        Me.Graph4.Name = "Graph4"
        Me.Graph4.Size = New System.Drawing.Size(32, 4)
        Me.Graph4.TabIndex = 3
        '
        'Graph3
        '
        Me.Graph3.BackColor = System.Drawing.Color.Red
        Me.Graph3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph3.Location = New System.Drawing.Point(24, 32)
        Me.Graph3.Name = "Graph3"
        Me.Graph3.Size = New System.Drawing.Size(32, 4)
        Me.Graph3.TabIndex = 2
        '
        'Graph2
        '
        Me.Graph2.BackColor = System.Drawing.Color.Red
        Me.Graph2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph2.Location = New System.Drawing.Point(24, 20)
        Me.Graph2.Name = "Graph2"
        Me.Graph2.Size = New System.Drawing.Size(32, 4)
        Me.Graph2.TabIndex = 1
        '
        'Graph1
        '
        Me.Graph1.BackColor = System.Drawing.Color.Red
        Me.Graph1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Graph1.Location = New System.Drawing.Point(24, 8)
        Me.Graph1.Name = "Graph1"
        Me.Graph1.Size = New System.Drawing.Size(32, 4)
        Me.Graph1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Graph1, "ggggg")
        '
        'LLblNewColorOut
        '
        Me.LLblNewColorOut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblNewColorOut.Location = New System.Drawing.Point(19, 296)
        Me.LLblNewColorOut.Name = "LLblNewColorOut"
        Me.LLblNewColorOut.Size = New System.Drawing.Size(335, 18)
        Me.LLblNewColorOut.TabIndex = 3
        Me.LLblNewColorOut.TabStop = True
        Me.LLblNewColorOut.Text = "xHintergrund Farbe aussen"
        '
        'LLblNewColorIn
        '
        Me.LLblNewColorIn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblNewColorIn.Location = New System.Drawing.Point(19, 278)
        Me.LLblNewColorIn.Name = "LLblNewColorIn"
        Me.LLblNewColorIn.Size = New System.Drawing.Size(335, 18)
        Me.LLblNewColorIn.TabIndex = 2
        Me.LLblNewColorIn.TabStop = True
        Me.LLblNewColorIn.Text = "xHintergrund Farbe innen"
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(16, 32)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(720, 2)
        Me.Label29.TabIndex = 36
        '
        'LblTitle
        '
        Me.LblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(16, 16)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(496, 16)
        Me.LblTitle.TabIndex = 35
        Me.LblTitle.Text = "xFarben und Funktionen"
        '
        'LblColor
        '
        Me.LblColor.BackColor = System.Drawing.Color.Yellow
        Me.LblColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblColor.Location = New System.Drawing.Point(164, 339)
        Me.LblColor.Name = "LblColor"
        Me.LblColor.Size = New System.Drawing.Size(136, 4)
        Me.LblColor.TabIndex = 43
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.UCtrlAlarmConfig1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "$Alarm"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'UCtrlAlarmConfig1
        '
        Me.UCtrlAlarmConfig1.DeviceAllocation = Nothing
        Me.UCtrlAlarmConfig1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UCtrlAlarmConfig1.Location = New System.Drawing.Point(0, 0)
        Me.UCtrlAlarmConfig1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UCtrlAlarmConfig1.Name = "UCtrlAlarmConfig1"
        Me.UCtrlAlarmConfig1.Settings = Nothing
        Me.UCtrlAlarmConfig1.Size = New System.Drawing.Size(1008, 675)
        Me.UCtrlAlarmConfig1.TabIndex = 159
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.CkBxElSign)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.Label9)
        Me.TabPage6.Controls.Add(Me.CkBP)
        Me.TabPage6.Controls.Add(Me.CkBP_Open)
        Me.TabPage6.Controls.Add(Me.LLblOpenEVT)
        Me.TabPage6.Controls.Add(Me.LblElSign)
        Me.TabPage6.Controls.Add(Me.Label8)
        Me.TabPage6.Controls.Add(Me.LblSign)
        Me.TabPage6.Controls.Add(Me.CkBxUserSing)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1008, 675)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "xEvent"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'CkBxElSign
        '
        Me.CkBxElSign.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CkBxElSign.Location = New System.Drawing.Point(16, 40)
        Me.CkBxElSign.Name = "CkBxElSign"
        Me.CkBxElSign.Size = New System.Drawing.Size(702, 18)
        Me.CkBxElSign.TabIndex = 0
        Me.CkBxElSign.Text = "xElektronische Signatur"
        Me.CkBxElSign.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 164)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "$Protokoll"
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 180)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(718, 2)
        Me.Label9.TabIndex = 37
        '
        'CkBP
        '
        Me.CkBP.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CkBP.Location = New System.Drawing.Point(16, 196)
        Me.CkBP.Name = "CkBP"
        Me.CkBP.Size = New System.Drawing.Size(702, 18)
        Me.CkBP.TabIndex = 34
        Me.CkBP.Text = "$Programmier Protokoll erstellen"
        Me.CkBP.UseVisualStyleBackColor = False
        '
        'CkBP_Open
        '
        Me.CkBP_Open.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CkBP_Open.Location = New System.Drawing.Point(16, 225)
        Me.CkBP_Open.Name = "CkBP_Open"
        Me.CkBP_Open.Size = New System.Drawing.Size(702, 18)
        Me.CkBP_Open.TabIndex = 33
        Me.CkBP_Open.Text = "$Programmier Protokoll nach Programmierung direkt öffnen"
        Me.CkBP_Open.UseVisualStyleBackColor = False
        '
        'LLblOpenEVT
        '
        Me.LLblOpenEVT.Location = New System.Drawing.Point(32, 112)
        Me.LLblOpenEVT.Name = "LLblOpenEVT"
        Me.LLblOpenEVT.Size = New System.Drawing.Size(662, 16)
        Me.LLblOpenEVT.TabIndex = 31
        Me.LLblOpenEVT.TabStop = True
        Me.LLblOpenEVT.Text = "xaktuelle Benutzer ereignisse zeigen"
        '
        'LblElSign
        '
        Me.LblElSign.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblElSign.Location = New System.Drawing.Point(32, 57)
        Me.LblElSign.Name = "LblElSign"
        Me.LblElSign.Size = New System.Drawing.Size(686, 18)
        Me.LblElSign.TabIndex = 30
        Me.LblElSign.Text = "xBeim öffnen von Textdateien immer prüffen"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(718, 2)
        Me.Label8.TabIndex = 28
        '
        'LblSign
        '
        Me.LblSign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSign.Location = New System.Drawing.Point(16, 16)
        Me.LblSign.Name = "LblSign"
        Me.LblSign.Size = New System.Drawing.Size(88, 16)
        Me.LblSign.TabIndex = 29
        Me.LblSign.Text = "xEreignisse"
        '
        'CkBxUserSing
        '
        Me.CkBxUserSing.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CkBxUserSing.Location = New System.Drawing.Point(16, 85)
        Me.CkBxUserSing.Name = "CkBxUserSing"
        Me.CkBxUserSing.Size = New System.Drawing.Size(702, 18)
        Me.CkBxUserSing.TabIndex = 1
        Me.CkBxUserSing.Text = "xBenutzer Überwachung aktiviert"
        Me.CkBxUserSing.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BtnHelp)
        Me.Panel2.Controls.Add(Me.BtnCancel)
        Me.Panel2.Controls.Add(Me.BtnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 701)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 40)
        Me.Panel2.TabIndex = 6
        '
        'BtnHelp
        '
        Me.BtnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHelp.Location = New System.Drawing.Point(912, 8)
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.Size = New System.Drawing.Size(96, 24)
        Me.BtnHelp.TabIndex = 32
        Me.BtnHelp.Text = "xHilfe"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(808, 8)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 31
        Me.BtnCancel.Text = "xBtnCancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(704, 8)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 24)
        Me.BtnOK.TabIndex = 30
        Me.BtnOK.Text = "xOK"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "xKonfigurationsdateien|*.sys|xAlle Dateien|*.*"
        Me.OpenFileDialog1.Title = "xKonfigurationsdatei laden"
        '
        'cbScaleAuto
        '
        Me.cbScaleAuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbScaleAuto.Location = New System.Drawing.Point(390, 150)
        Me.cbScaleAuto.Name = "cbScaleAuto"
        Me.cbScaleAuto.Size = New System.Drawing.Size(452, 18)
        Me.cbScaleAuto.TabIndex = 1
        Me.cbScaleAuto.Text = "xAutoScale"
        '
        'frmExtraMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.PnlOption)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtraMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "xOption Main"
        Me.PnlOption.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.pnlChartPrint.ResumeLayout(False)
        Me.pnlChartPrint.PerformLayout()
        Me.PnlOut.ResumeLayout(False)
        Me.PnlIn.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
