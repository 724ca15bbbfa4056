Partial Public Class frmHygroStat
    Inherits HW4.MyBaseForm

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ländereinstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 1")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler", New System.Windows.Forms.TreeNode() {TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 1")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais 2")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Schnittstelle")
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem110 = New System.Windows.Forms.MenuItem
        Me.MenuItem111 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.MenuItem600 = New System.Windows.Forms.MenuItem
        Me.MenuItem610 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem650 = New System.Windows.Forms.MenuItem
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.lblInfoProg = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.PanelTrv = New System.Windows.Forms.Panel
        Me.TrvSYS = New System.Windows.Forms.TreeView
        Me.SplitterY = New System.Windows.Forms.Splitter
        Me.Panel1b = New System.Windows.Forms.Panel
        Me.llDeviceLock = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLockStatus = New System.Windows.Forms.Label
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.LLbl_newAdr = New System.Windows.Forms.LinkLabel
        Me.lblConnectNr_result = New System.Windows.Forms.Label
        Me.lblConnectNr = New System.Windows.Forms.Label
        Me.lblMaxZ = New System.Windows.Forms.Label
        Me.lblBText = New System.Windows.Forms.Label
        Me.txbUsertext = New System.Windows.Forms.TextBox
        Me.LblResultSnr = New System.Windows.Forms.Label
        Me.LblResultRelease = New System.Windows.Forms.Label
        Me.lblSnr = New System.Windows.Forms.Label
        Me.lblRelease = New System.Windows.Forms.Label
        Me.LblResultGName = New System.Windows.Forms.Label
        Me.lblGName = New System.Windows.Forms.Label
        Me.lblHeader1b = New System.Windows.Forms.Label
        Me.Panel1k = New System.Windows.Forms.Panel
        Me.txtHumiUnit = New System.Windows.Forms.TextBox
        Me.LLbl1kUnitMetrish = New System.Windows.Forms.LinkLabel
        Me.LLbl1kUnitEnglish = New System.Windows.Forms.LinkLabel
        Me.lbl1k_DG = New System.Windows.Forms.Label
        Me.lbl1k_DV = New System.Windows.Forms.Label
        Me.lbl1k_E = New System.Windows.Forms.Label
        Me.lbl1k_P = New System.Windows.Forms.Label
        Me.lbl1k_T = New System.Windows.Forms.Label
        Me.lbl1kUnits = New System.Windows.Forms.Label
        Me.lbl1k_H = New System.Windows.Forms.Label
        Me.cmbUnitHumidity = New System.Windows.Forms.ComboBox
        Me.cmbUnitConcentration = New System.Windows.Forms.ComboBox
        Me.cmbUnitAbsHumi = New System.Windows.Forms.ComboBox
        Me.cmbUnitEnthalpie = New System.Windows.Forms.ComboBox
        Me.cmbUnitPressure = New System.Windows.Forms.ComboBox
        Me.cmbUnitTemperature = New System.Windows.Forms.ComboBox
        Me.Lbl1kHaeder = New System.Windows.Forms.Label
        Me.Panel1h = New System.Windows.Forms.Panel
        Me.Lbl1h_Title = New System.Windows.Forms.Label
        Me.gbProbe1 = New System.Windows.Forms.GroupBox
        Me.txbProbeName1 = New System.Windows.Forms.TextBox
        Me.lblProbeName1 = New System.Windows.Forms.Label
        Me.lblAdjust1 = New System.Windows.Forms.Label
        Me.lblPressConst1 = New System.Windows.Forms.Label
        Me.lblLowAlarm1 = New System.Windows.Forms.Label
        Me.lblHiAlarm1 = New System.Windows.Forms.Label
        Me.lblHysterese1 = New System.Windows.Forms.Label
        Me.ckbCalcAlarm1 = New System.Windows.Forms.CheckBox
        Me.ckbTempAlarm1 = New System.Windows.Forms.CheckBox
        Me.ckbHumiAlarm1 = New System.Windows.Forms.CheckBox
        Me.txbCalcHys1 = New System.Windows.Forms.TextBox
        Me.txbTempHys1 = New System.Windows.Forms.TextBox
        Me.txbHumiHys1 = New System.Windows.Forms.TextBox
        Me.txbCalcHi1 = New System.Windows.Forms.TextBox
        Me.txbTempHi1 = New System.Windows.Forms.TextBox
        Me.txbHumiHi1 = New System.Windows.Forms.TextBox
        Me.txbCalcLo1 = New System.Windows.Forms.TextBox
        Me.txbTempLo1 = New System.Windows.Forms.TextBox
        Me.txbHumiLo1 = New System.Windows.Forms.TextBox
        Me.lblCalc1 = New System.Windows.Forms.Label
        Me.cbCalc1 = New System.Windows.Forms.ComboBox
        Me.txbPressConst1 = New System.Windows.Forms.TextBox
        Me.lblAdjustResult1 = New System.Windows.Forms.Label
        Me.lblSerialResult1 = New System.Windows.Forms.Label
        Me.lblSerial1 = New System.Windows.Forms.Label
        Me.Panel1g = New System.Windows.Forms.Panel
        Me.lblInterfaceType = New System.Windows.Forms.Label
        Me.Lbl1gRS = New System.Windows.Forms.Label
        Me.cbBaudrate = New System.Windows.Forms.ComboBox
        Me.lbl1gDBit = New System.Windows.Forms.Label
        Me.lbl1g_protocol = New System.Windows.Forms.Label
        Me.lbl1gPar_result = New System.Windows.Forms.Label
        Me.lbl1gSBit_result = New System.Windows.Forms.Label
        Me.lbl1gDBit_result = New System.Windows.Forms.Label
        Me.lbl1gSBit = New System.Windows.Forms.Label
        Me.lbl1gPar = New System.Windows.Forms.Label
        Me.lbl1gBaud = New System.Windows.Forms.Label
        Me.Lbl1gTitle = New System.Windows.Forms.Label
        Me.Panel1h0 = New System.Windows.Forms.Panel
        Me.Panel1l = New System.Windows.Forms.Panel
        Me.cmbx9 = New System.Windows.Forms.ComboBox
        Me.Lbl21 = New System.Windows.Forms.Label
        Me.cmbx8 = New System.Windows.Forms.ComboBox
        Me.Lbl20 = New System.Windows.Forms.Label
        Me.cmbx7 = New System.Windows.Forms.ComboBox
        Me.Lbl19 = New System.Windows.Forms.Label
        Me.Lbl100 = New System.Windows.Forms.Label
        Me.ChckBx3 = New System.Windows.Forms.CheckBox
        Me.cmbx6 = New System.Windows.Forms.ComboBox
        Me.LblMode = New System.Windows.Forms.Label
        Me.TB1 = New System.Windows.Forms.TrackBar
        Me.Lbl13 = New System.Windows.Forms.Label
        Me.LblCont = New System.Windows.Forms.Label
        Me.LblAcc = New System.Windows.Forms.Label
        Me.Cmbx5 = New System.Windows.Forms.ComboBox
        Me.Lbl0 = New System.Windows.Forms.Label
        Me.Panel1m = New System.Windows.Forms.Panel
        Me.DTP4 = New System.Windows.Forms.DateTimePicker
        Me.DTP3 = New System.Windows.Forms.DateTimePicker
        Me.Lbl15 = New System.Windows.Forms.Label
        Me.Lbl14 = New System.Windows.Forms.Label
        Me.ChckBx1 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GrpBox1 = New System.Windows.Forms.GroupBox
        Me.TxtBx3 = New System.Windows.Forms.TextBox
        Me.Lbl5 = New System.Windows.Forms.Label
        Me.TxtBx2 = New System.Windows.Forms.TextBox
        Me.Lbl4 = New System.Windows.Forms.Label
        Me.TxtBx1 = New System.Windows.Forms.TextBox
        Me.Lbl3 = New System.Windows.Forms.Label
        Me.Lbl2 = New System.Windows.Forms.Label
        Me.CmbBx2 = New System.Windows.Forms.ComboBox
        Me.Lbl1 = New System.Windows.Forms.Label
        Me.CmbBx1 = New System.Windows.Forms.ComboBox
        Me.Panel1n = New System.Windows.Forms.Panel
        Me.GrpBox2 = New System.Windows.Forms.GroupBox
        Me.TxtBx4 = New System.Windows.Forms.TextBox
        Me.Lbl6 = New System.Windows.Forms.Label
        Me.TxtBx5 = New System.Windows.Forms.TextBox
        Me.Lbl7 = New System.Windows.Forms.Label
        Me.TxtBx6 = New System.Windows.Forms.TextBox
        Me.Lbl8 = New System.Windows.Forms.Label
        Me.Lbl9 = New System.Windows.Forms.Label
        Me.CmbBx3 = New System.Windows.Forms.ComboBox
        Me.Lbl10 = New System.Windows.Forms.Label
        Me.CmbBx4 = New System.Windows.Forms.ComboBox
        Me.DTP2 = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Lbl16 = New System.Windows.Forms.Label
        Me.Lbl17 = New System.Windows.Forms.Label
        Me.ChckBx2 = New System.Windows.Forms.CheckBox
        Me.DTP1 = New System.Windows.Forms.DateTimePicker
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrv.SuspendLayout()
        Me.Panel1b.SuspendLayout()
        Me.Panel1k.SuspendLayout()
        Me.Panel1h.SuspendLayout()
        Me.gbProbe1.SuspendLayout()
        Me.Panel1g.SuspendLayout()
        Me.Panel1l.SuspendLayout()
        CType(Me.TB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1m.SuspendLayout()
        Me.GrpBox1.SuspendLayout()
        Me.Panel1n.SuspendLayout()
        Me.GrpBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.MenuItem600})
        '
        'MenuItem100
        '
        Me.MenuItem100.Index = 0
        Me.MenuItem100.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem110, Me.MenuItem111, Me.MenuItem4, Me.MenuItem120})
        Me.MenuItem100.Text = "xDatei"
        '
        'MenuItem110
        '
        Me.MenuItem110.Index = 0
        Me.MenuItem110.Text = "xÖffnen"
        '
        'MenuItem111
        '
        Me.MenuItem111.Index = 1
        Me.MenuItem111.Text = "xSpeichern unter"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'MenuItem120
        '
        Me.MenuItem120.Index = 3
        Me.MenuItem120.Text = "xBeenden"
        '
        'MenuItem600
        '
        Me.MenuItem600.Index = 1
        Me.MenuItem600.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem610, Me.MenuItem10, Me.MenuItem650})
        Me.MenuItem600.Text = "xHilfe"
        '
        'MenuItem610
        '
        Me.MenuItem610.Index = 0
        Me.MenuItem610.Text = "xHilfethemen"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'MenuItem650
        '
        Me.MenuItem650.Index = 2
        Me.MenuItem650.Text = "xInfo..."
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.lblInfoProg)
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        Me.PanelButton.Controls.Add(Me.BtnCancel)
        Me.PanelButton.Controls.Add(Me.BtnOK)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 289)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(664, 56)
        Me.PanelButton.TabIndex = 0
        '
        'lblInfoProg
        '
        Me.lblInfoProg.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoProg.Location = New System.Drawing.Point(0, 8)
        Me.lblInfoProg.Name = "lblInfoProg"
        Me.lblInfoProg.Size = New System.Drawing.Size(456, 24)
        Me.lblInfoProg.TabIndex = 14
        Me.lblInfoProg.Text = "xProgrammierung erfolgreich"
        Me.lblInfoProg.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 40)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(664, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel1.MinWidth = 200
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 200
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(560, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 101
        Me.BtnCancel.Text = "BtnCancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(456, 16)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 24)
        Me.BtnOK.TabIndex = 100
        Me.BtnOK.Text = "BtnOK"
        '
        'PanelTrv
        '
        Me.PanelTrv.Controls.Add(Me.TrvSYS)
        Me.PanelTrv.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelTrv.Location = New System.Drawing.Point(0, 0)
        Me.PanelTrv.Name = "PanelTrv"
        Me.PanelTrv.Size = New System.Drawing.Size(160, 289)
        Me.PanelTrv.TabIndex = 1
        '
        'TrvSYS
        '
        Me.TrvSYS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrvSYS.HideSelection = False
        Me.TrvSYS.Location = New System.Drawing.Point(0, 0)
        Me.TrvSYS.Name = "TrvSYS"
        TreeNode1.Name = ""
        TreeNode1.Text = "$System Info"
        TreeNode2.Name = ""
        TreeNode2.Text = "$Ländereinstellungen"
        TreeNode3.Name = ""
        TreeNode3.Text = "$Fühler 1"
        TreeNode4.Name = ""
        TreeNode4.Text = "$Fühler"
        TreeNode5.Name = ""
        TreeNode5.Text = "$Relais 1"
        TreeNode6.Name = ""
        TreeNode6.Text = "$Relais 2"
        TreeNode7.Name = ""
        TreeNode7.Text = "$Relais"
        TreeNode8.Name = ""
        TreeNode8.Text = "$Display"
        TreeNode9.Name = ""
        TreeNode9.Text = "$Schnittstelle"
        Me.TrvSYS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode4, TreeNode7, TreeNode8, TreeNode9})
        Me.TrvSYS.Size = New System.Drawing.Size(160, 289)
        Me.TrvSYS.TabIndex = 0
        '
        'SplitterY
        '
        Me.SplitterY.Enabled = False
        Me.SplitterY.Location = New System.Drawing.Point(160, 0)
        Me.SplitterY.Name = "SplitterY"
        Me.SplitterY.Size = New System.Drawing.Size(3, 289)
        Me.SplitterY.TabIndex = 31
        Me.SplitterY.TabStop = False
        '
        'Panel1b
        '
        Me.Panel1b.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1b.Controls.Add(Me.llDeviceLock)
        Me.Panel1b.Controls.Add(Me.lblDeviceLockStatus)
        Me.Panel1b.Controls.Add(Me.lblDeviceLock)
        Me.Panel1b.Controls.Add(Me.LLbl_newAdr)
        Me.Panel1b.Controls.Add(Me.lblConnectNr_result)
        Me.Panel1b.Controls.Add(Me.lblConnectNr)
        Me.Panel1b.Controls.Add(Me.lblMaxZ)
        Me.Panel1b.Controls.Add(Me.lblBText)
        Me.Panel1b.Controls.Add(Me.txbUsertext)
        Me.Panel1b.Controls.Add(Me.LblResultSnr)
        Me.Panel1b.Controls.Add(Me.LblResultRelease)
        Me.Panel1b.Controls.Add(Me.lblSnr)
        Me.Panel1b.Controls.Add(Me.lblRelease)
        Me.Panel1b.Controls.Add(Me.LblResultGName)
        Me.Panel1b.Controls.Add(Me.lblGName)
        Me.Panel1b.Controls.Add(Me.lblHeader1b)
        Me.Panel1b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1b.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1b.ForeColor = System.Drawing.Color.Navy
        Me.Panel1b.Location = New System.Drawing.Point(0, 0)
        Me.Panel1b.Name = "Panel1b"
        Me.Panel1b.Size = New System.Drawing.Size(664, 345)
        Me.Panel1b.TabIndex = 33
        '
        'llDeviceLock
        '
        Me.llDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.llDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDeviceLock.Location = New System.Drawing.Point(440, 211)
        Me.llDeviceLock.Name = "llDeviceLock"
        Me.llDeviceLock.Size = New System.Drawing.Size(216, 18)
        Me.llDeviceLock.TabIndex = 67
        Me.llDeviceLock.TabStop = True
        Me.llDeviceLock.Text = "$Sperre aktivieren"
        '
        'lblDeviceLockStatus
        '
        Me.lblDeviceLockStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLockStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLockStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLockStatus.Location = New System.Drawing.Point(312, 211)
        Me.lblDeviceLockStatus.Name = "lblDeviceLockStatus"
        Me.lblDeviceLockStatus.Size = New System.Drawing.Size(104, 18)
        Me.lblDeviceLockStatus.TabIndex = 66
        Me.lblDeviceLockStatus.Text = "$nicht aktiv"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(176, 211)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(128, 16)
        Me.lblDeviceLock.TabIndex = 68
        Me.lblDeviceLock.Text = "$Geräte sperren"
        '
        'LLbl_newAdr
        '
        Me.LLbl_newAdr.BackColor = System.Drawing.Color.Transparent
        Me.LLbl_newAdr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl_newAdr.Location = New System.Drawing.Point(440, 184)
        Me.LLbl_newAdr.Name = "LLbl_newAdr"
        Me.LLbl_newAdr.Size = New System.Drawing.Size(216, 18)
        Me.LLbl_newAdr.TabIndex = 6
        Me.LLbl_newAdr.TabStop = True
        Me.LLbl_newAdr.Text = "xNetzwerkadresse ändern"
        '
        'lblConnectNr_result
        '
        Me.lblConnectNr_result.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectNr_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectNr_result.ForeColor = System.Drawing.Color.Navy
        Me.lblConnectNr_result.Location = New System.Drawing.Point(312, 184)
        Me.lblConnectNr_result.Name = "lblConnectNr_result"
        Me.lblConnectNr_result.Size = New System.Drawing.Size(56, 18)
        Me.lblConnectNr_result.TabIndex = 5
        Me.lblConnectNr_result.Text = "x00"
        '
        'lblConnectNr
        '
        Me.lblConnectNr.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectNr.ForeColor = System.Drawing.Color.Navy
        Me.lblConnectNr.Location = New System.Drawing.Point(176, 184)
        Me.lblConnectNr.Name = "lblConnectNr"
        Me.lblConnectNr.Size = New System.Drawing.Size(128, 16)
        Me.lblConnectNr.TabIndex = 65
        Me.lblConnectNr.Text = "xNetzwerkadresse"
        '
        'lblMaxZ
        '
        Me.lblMaxZ.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxZ.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxZ.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxZ.Location = New System.Drawing.Point(176, 160)
        Me.lblMaxZ.Name = "lblMaxZ"
        Me.lblMaxZ.Size = New System.Drawing.Size(136, 16)
        Me.lblMaxZ.TabIndex = 62
        Me.lblMaxZ.Text = "xmax 30 Zeichen"
        '
        'lblBText
        '
        Me.lblBText.BackColor = System.Drawing.Color.Transparent
        Me.lblBText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBText.ForeColor = System.Drawing.Color.Navy
        Me.lblBText.Location = New System.Drawing.Point(176, 144)
        Me.lblBText.Name = "lblBText"
        Me.lblBText.Size = New System.Drawing.Size(136, 16)
        Me.lblBText.TabIndex = 61
        Me.lblBText.Text = "xBenutzer Text"
        '
        'txbUsertext
        '
        Me.txbUsertext.Location = New System.Drawing.Point(312, 144)
        Me.txbUsertext.MaxLength = 30
        Me.txbUsertext.Name = "txbUsertext"
        Me.txbUsertext.Size = New System.Drawing.Size(344, 22)
        Me.txbUsertext.TabIndex = 4
        Me.txbUsertext.Text = "MMMMMMMMMMMMMMMMMMMMMMMMMMMMMM"
        '
        'LblResultSnr
        '
        Me.LblResultSnr.BackColor = System.Drawing.Color.Transparent
        Me.LblResultSnr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultSnr.ForeColor = System.Drawing.Color.Navy
        Me.LblResultSnr.Location = New System.Drawing.Point(312, 96)
        Me.LblResultSnr.Name = "LblResultSnr"
        Me.LblResultSnr.Size = New System.Drawing.Size(328, 18)
        Me.LblResultSnr.TabIndex = 3
        Me.LblResultSnr.Text = "x555988987"
        '
        'LblResultRelease
        '
        Me.LblResultRelease.BackColor = System.Drawing.Color.Transparent
        Me.LblResultRelease.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultRelease.ForeColor = System.Drawing.Color.Navy
        Me.LblResultRelease.Location = New System.Drawing.Point(312, 72)
        Me.LblResultRelease.Name = "LblResultRelease"
        Me.LblResultRelease.Size = New System.Drawing.Size(328, 18)
        Me.LblResultRelease.TabIndex = 2
        Me.LblResultRelease.Text = "x0.0xxx"
        '
        'lblSnr
        '
        Me.lblSnr.BackColor = System.Drawing.Color.Transparent
        Me.lblSnr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSnr.ForeColor = System.Drawing.Color.Navy
        Me.lblSnr.Location = New System.Drawing.Point(176, 96)
        Me.lblSnr.Name = "lblSnr"
        Me.lblSnr.Size = New System.Drawing.Size(136, 16)
        Me.lblSnr.TabIndex = 57
        Me.lblSnr.Text = "xSerienummer"
        '
        'lblRelease
        '
        Me.lblRelease.BackColor = System.Drawing.Color.Transparent
        Me.lblRelease.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelease.ForeColor = System.Drawing.Color.Navy
        Me.lblRelease.Location = New System.Drawing.Point(176, 72)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Size = New System.Drawing.Size(136, 16)
        Me.lblRelease.TabIndex = 56
        Me.lblRelease.Text = "xFirmware Release"
        '
        'LblResultGName
        '
        Me.LblResultGName.BackColor = System.Drawing.Color.Transparent
        Me.LblResultGName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultGName.ForeColor = System.Drawing.Color.Navy
        Me.LblResultGName.Location = New System.Drawing.Point(312, 48)
        Me.LblResultGName.Name = "LblResultGName"
        Me.LblResultGName.Size = New System.Drawing.Size(328, 18)
        Me.LblResultGName.TabIndex = 1
        Me.LblResultGName.Text = "xHygroLog NT"
        '
        'lblGName
        '
        Me.lblGName.BackColor = System.Drawing.Color.Transparent
        Me.lblGName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGName.ForeColor = System.Drawing.Color.Navy
        Me.lblGName.Location = New System.Drawing.Point(176, 48)
        Me.lblGName.Name = "lblGName"
        Me.lblGName.Size = New System.Drawing.Size(136, 16)
        Me.lblGName.TabIndex = 54
        Me.lblGName.Text = "xGeräte Name"
        '
        'lblHeader1b
        '
        Me.lblHeader1b.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader1b.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader1b.ForeColor = System.Drawing.Color.Navy
        Me.lblHeader1b.Location = New System.Drawing.Point(176, 8)
        Me.lblHeader1b.Name = "lblHeader1b"
        Me.lblHeader1b.Size = New System.Drawing.Size(480, 24)
        Me.lblHeader1b.TabIndex = 53
        Me.lblHeader1b.Text = "xSystem Info"
        '
        'Panel1k
        '
        Me.Panel1k.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1k.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1k.Controls.Add(Me.txtHumiUnit)
        Me.Panel1k.Controls.Add(Me.LLbl1kUnitMetrish)
        Me.Panel1k.Controls.Add(Me.LLbl1kUnitEnglish)
        Me.Panel1k.Controls.Add(Me.lbl1k_DG)
        Me.Panel1k.Controls.Add(Me.lbl1k_DV)
        Me.Panel1k.Controls.Add(Me.lbl1k_E)
        Me.Panel1k.Controls.Add(Me.lbl1k_P)
        Me.Panel1k.Controls.Add(Me.lbl1k_T)
        Me.Panel1k.Controls.Add(Me.lbl1kUnits)
        Me.Panel1k.Controls.Add(Me.lbl1k_H)
        Me.Panel1k.Controls.Add(Me.cmbUnitHumidity)
        Me.Panel1k.Controls.Add(Me.cmbUnitConcentration)
        Me.Panel1k.Controls.Add(Me.cmbUnitAbsHumi)
        Me.Panel1k.Controls.Add(Me.cmbUnitEnthalpie)
        Me.Panel1k.Controls.Add(Me.cmbUnitPressure)
        Me.Panel1k.Controls.Add(Me.cmbUnitTemperature)
        Me.Panel1k.Controls.Add(Me.Lbl1kHaeder)
        Me.Panel1k.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1k.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1k.ForeColor = System.Drawing.Color.Navy
        Me.Panel1k.Location = New System.Drawing.Point(0, 0)
        Me.Panel1k.Name = "Panel1k"
        Me.Panel1k.Size = New System.Drawing.Size(664, 345)
        Me.Panel1k.TabIndex = 42
        '
        'txtHumiUnit
        '
        Me.txtHumiUnit.Location = New System.Drawing.Point(560, 112)
        Me.txtHumiUnit.MaxLength = 2
        Me.txtHumiUnit.Name = "txtHumiUnit"
        Me.txtHumiUnit.Size = New System.Drawing.Size(32, 22)
        Me.txtHumiUnit.TabIndex = 56
        Me.txtHumiUnit.Text = "rF"
        '
        'LLbl1kUnitMetrish
        '
        Me.LLbl1kUnitMetrish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitMetrish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitMetrish.Location = New System.Drawing.Point(176, 128)
        Me.LLbl1kUnitMetrish.Name = "LLbl1kUnitMetrish"
        Me.LLbl1kUnitMetrish.Size = New System.Drawing.Size(96, 18)
        Me.LLbl1kUnitMetrish.TabIndex = 7
        Me.LLbl1kUnitMetrish.TabStop = True
        Me.LLbl1kUnitMetrish.Text = "xMetrisch"
        '
        'LLbl1kUnitEnglish
        '
        Me.LLbl1kUnitEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitEnglish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitEnglish.Location = New System.Drawing.Point(176, 144)
        Me.LLbl1kUnitEnglish.Name = "LLbl1kUnitEnglish"
        Me.LLbl1kUnitEnglish.Size = New System.Drawing.Size(96, 18)
        Me.LLbl1kUnitEnglish.TabIndex = 8
        Me.LLbl1kUnitEnglish.TabStop = True
        Me.LLbl1kUnitEnglish.Text = "xEnglish"
        '
        'lbl1k_DG
        '
        Me.lbl1k_DG.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_DG.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_DG.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_DG.Location = New System.Drawing.Point(280, 232)
        Me.lbl1k_DG.Name = "lbl1k_DG"
        Me.lbl1k_DG.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_DG.TabIndex = 55
        Me.lbl1k_DG.Text = "xDichte pro Gewicht"
        '
        'lbl1k_DV
        '
        Me.lbl1k_DV.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_DV.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_DV.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_DV.Location = New System.Drawing.Point(280, 208)
        Me.lbl1k_DV.Name = "lbl1k_DV"
        Me.lbl1k_DV.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_DV.TabIndex = 54
        Me.lbl1k_DV.Text = "xDichte pro Volumen"
        '
        'lbl1k_E
        '
        Me.lbl1k_E.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_E.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_E.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_E.Location = New System.Drawing.Point(280, 184)
        Me.lbl1k_E.Name = "lbl1k_E"
        Me.lbl1k_E.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_E.TabIndex = 53
        Me.lbl1k_E.Text = "xEnthapie"
        '
        'lbl1k_P
        '
        Me.lbl1k_P.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_P.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_P.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_P.Location = New System.Drawing.Point(280, 160)
        Me.lbl1k_P.Name = "lbl1k_P"
        Me.lbl1k_P.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_P.TabIndex = 52
        Me.lbl1k_P.Text = "xDruck"
        '
        'lbl1k_T
        '
        Me.lbl1k_T.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_T.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_T.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_T.Location = New System.Drawing.Point(280, 136)
        Me.lbl1k_T.Name = "lbl1k_T"
        Me.lbl1k_T.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_T.TabIndex = 51
        Me.lbl1k_T.Text = "xTemperatur"
        '
        'lbl1kUnits
        '
        Me.lbl1kUnits.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kUnits.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kUnits.Location = New System.Drawing.Point(176, 112)
        Me.lbl1kUnits.Name = "lbl1kUnits"
        Me.lbl1kUnits.Size = New System.Drawing.Size(96, 18)
        Me.lbl1kUnits.TabIndex = 49
        Me.lbl1kUnits.Text = "xEinheiten"
        '
        'lbl1k_H
        '
        Me.lbl1k_H.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_H.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_H.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_H.Location = New System.Drawing.Point(280, 112)
        Me.lbl1k_H.Name = "lbl1k_H"
        Me.lbl1k_H.Size = New System.Drawing.Size(160, 18)
        Me.lbl1k_H.TabIndex = 46
        Me.lbl1k_H.Text = "xFeuchte"
        '
        'cmbUnitHumidity
        '
        Me.cmbUnitHumidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitHumidity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitHumidity.Items.AddRange(New Object() {"%", "Aw"})
        Me.cmbUnitHumidity.Location = New System.Drawing.Point(448, 112)
        Me.cmbUnitHumidity.Name = "cmbUnitHumidity"
        Me.cmbUnitHumidity.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitHumidity.TabIndex = 9
        '
        'cmbUnitConcentration
        '
        Me.cmbUnitConcentration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitConcentration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitConcentration.Items.AddRange(New Object() {"g/m3", "gr/ft3"})
        Me.cmbUnitConcentration.Location = New System.Drawing.Point(448, 208)
        Me.cmbUnitConcentration.Name = "cmbUnitConcentration"
        Me.cmbUnitConcentration.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitConcentration.TabIndex = 14
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"g/kg", "gr/lb"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(448, 232)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 15
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"kJ/kg", "BTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(448, 184)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 13
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"hPa", "inch HG", "PSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(448, 160)
        Me.cmbUnitPressure.Name = "cmbUnitPressure"
        Me.cmbUnitPressure.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitPressure.TabIndex = 12
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Items.AddRange(New Object() {"°C", "°F"})
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(448, 136)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 11
        '
        'Lbl1kHaeder
        '
        Me.Lbl1kHaeder.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1kHaeder.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1kHaeder.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1kHaeder.Location = New System.Drawing.Point(176, 8)
        Me.Lbl1kHaeder.Name = "Lbl1kHaeder"
        Me.Lbl1kHaeder.Size = New System.Drawing.Size(480, 24)
        Me.Lbl1kHaeder.TabIndex = 27
        Me.Lbl1kHaeder.Text = "xK Ländereinstellung"
        '
        'Panel1h
        '
        Me.Panel1h.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1h.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1h.Controls.Add(Me.Lbl1h_Title)
        Me.Panel1h.Controls.Add(Me.gbProbe1)
        Me.Panel1h.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1h.Location = New System.Drawing.Point(0, 0)
        Me.Panel1h.Name = "Panel1h"
        Me.Panel1h.Size = New System.Drawing.Size(664, 345)
        Me.Panel1h.TabIndex = 39
        '
        'Lbl1h_Title
        '
        Me.Lbl1h_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1h_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1h_Title.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1h_Title.Location = New System.Drawing.Point(176, 8)
        Me.Lbl1h_Title.Name = "Lbl1h_Title"
        Me.Lbl1h_Title.Size = New System.Drawing.Size(480, 20)
        Me.Lbl1h_Title.TabIndex = 31
        Me.Lbl1h_Title.Text = "gh Fühler"
        '
        'gbProbe1
        '
        Me.gbProbe1.BackColor = System.Drawing.Color.Transparent
        Me.gbProbe1.Controls.Add(Me.txbProbeName1)
        Me.gbProbe1.Controls.Add(Me.lblProbeName1)
        Me.gbProbe1.Controls.Add(Me.lblAdjust1)
        Me.gbProbe1.Controls.Add(Me.lblPressConst1)
        Me.gbProbe1.Controls.Add(Me.lblLowAlarm1)
        Me.gbProbe1.Controls.Add(Me.lblHiAlarm1)
        Me.gbProbe1.Controls.Add(Me.lblHysterese1)
        Me.gbProbe1.Controls.Add(Me.ckbCalcAlarm1)
        Me.gbProbe1.Controls.Add(Me.ckbTempAlarm1)
        Me.gbProbe1.Controls.Add(Me.ckbHumiAlarm1)
        Me.gbProbe1.Controls.Add(Me.txbCalcHys1)
        Me.gbProbe1.Controls.Add(Me.txbTempHys1)
        Me.gbProbe1.Controls.Add(Me.txbHumiHys1)
        Me.gbProbe1.Controls.Add(Me.txbCalcHi1)
        Me.gbProbe1.Controls.Add(Me.txbTempHi1)
        Me.gbProbe1.Controls.Add(Me.txbHumiHi1)
        Me.gbProbe1.Controls.Add(Me.txbCalcLo1)
        Me.gbProbe1.Controls.Add(Me.txbTempLo1)
        Me.gbProbe1.Controls.Add(Me.txbHumiLo1)
        Me.gbProbe1.Controls.Add(Me.lblCalc1)
        Me.gbProbe1.Controls.Add(Me.cbCalc1)
        Me.gbProbe1.Controls.Add(Me.txbPressConst1)
        Me.gbProbe1.Controls.Add(Me.lblAdjustResult1)
        Me.gbProbe1.Controls.Add(Me.lblSerialResult1)
        Me.gbProbe1.Controls.Add(Me.lblSerial1)
        Me.gbProbe1.Location = New System.Drawing.Point(176, 24)
        Me.gbProbe1.Name = "gbProbe1"
        Me.gbProbe1.Size = New System.Drawing.Size(400, 256)
        Me.gbProbe1.TabIndex = 34
        Me.gbProbe1.TabStop = False
        '
        'txbProbeName1
        '
        Me.txbProbeName1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbProbeName1.Location = New System.Drawing.Point(152, 80)
        Me.txbProbeName1.MaxLength = 12
        Me.txbProbeName1.Name = "txbProbeName1"
        Me.txbProbeName1.Size = New System.Drawing.Size(216, 22)
        Me.txbProbeName1.TabIndex = 0
        '
        'lblProbeName1
        '
        Me.lblProbeName1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbeName1.ForeColor = System.Drawing.Color.Navy
        Me.lblProbeName1.Location = New System.Drawing.Point(16, 80)
        Me.lblProbeName1.Name = "lblProbeName1"
        Me.lblProbeName1.Size = New System.Drawing.Size(128, 16)
        Me.lblProbeName1.TabIndex = 105
        Me.lblProbeName1.Text = "$Fühler Name"
        '
        'lblAdjust1
        '
        Me.lblAdjust1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjust1.ForeColor = System.Drawing.Color.Navy
        Me.lblAdjust1.Location = New System.Drawing.Point(16, 40)
        Me.lblAdjust1.Name = "lblAdjust1"
        Me.lblAdjust1.Size = New System.Drawing.Size(128, 16)
        Me.lblAdjust1.TabIndex = 80
        Me.lblAdjust1.Text = "$letzte Justierung"
        '
        'lblPressConst1
        '
        Me.lblPressConst1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressConst1.ForeColor = System.Drawing.Color.Navy
        Me.lblPressConst1.Location = New System.Drawing.Point(16, 128)
        Me.lblPressConst1.Name = "lblPressConst1"
        Me.lblPressConst1.Size = New System.Drawing.Size(128, 16)
        Me.lblPressConst1.TabIndex = 102
        Me.lblPressConst1.Text = "$Druck Konstante"
        '
        'lblLowAlarm1
        '
        Me.lblLowAlarm1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowAlarm1.ForeColor = System.Drawing.Color.Navy
        Me.lblLowAlarm1.Location = New System.Drawing.Point(152, 160)
        Me.lblLowAlarm1.Name = "lblLowAlarm1"
        Me.lblLowAlarm1.Size = New System.Drawing.Size(72, 16)
        Me.lblLowAlarm1.TabIndex = 101
        Me.lblLowAlarm1.Text = "$Lo-Alarm"
        '
        'lblHiAlarm1
        '
        Me.lblHiAlarm1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHiAlarm1.ForeColor = System.Drawing.Color.Navy
        Me.lblHiAlarm1.Location = New System.Drawing.Point(232, 160)
        Me.lblHiAlarm1.Name = "lblHiAlarm1"
        Me.lblHiAlarm1.Size = New System.Drawing.Size(72, 16)
        Me.lblHiAlarm1.TabIndex = 100
        Me.lblHiAlarm1.Text = "$Hi-Alarm"
        '
        'lblHysterese1
        '
        Me.lblHysterese1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHysterese1.ForeColor = System.Drawing.Color.Navy
        Me.lblHysterese1.Location = New System.Drawing.Point(312, 160)
        Me.lblHysterese1.Name = "lblHysterese1"
        Me.lblHysterese1.Size = New System.Drawing.Size(72, 16)
        Me.lblHysterese1.TabIndex = 99
        Me.lblHysterese1.Text = "$Hysterese"
        '
        'ckbCalcAlarm1
        '
        Me.ckbCalcAlarm1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbCalcAlarm1.ForeColor = System.Drawing.Color.Navy
        Me.ckbCalcAlarm1.Location = New System.Drawing.Point(24, 224)
        Me.ckbCalcAlarm1.Name = "ckbCalcAlarm1"
        Me.ckbCalcAlarm1.Size = New System.Drawing.Size(112, 20)
        Me.ckbCalcAlarm1.TabIndex = 12
        Me.ckbCalcAlarm1.Text = "$Berechnung"
        '
        'ckbTempAlarm1
        '
        Me.ckbTempAlarm1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbTempAlarm1.ForeColor = System.Drawing.Color.Navy
        Me.ckbTempAlarm1.Location = New System.Drawing.Point(24, 200)
        Me.ckbTempAlarm1.Name = "ckbTempAlarm1"
        Me.ckbTempAlarm1.Size = New System.Drawing.Size(112, 20)
        Me.ckbTempAlarm1.TabIndex = 8
        Me.ckbTempAlarm1.Text = "$Temperatur"
        '
        'ckbHumiAlarm1
        '
        Me.ckbHumiAlarm1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbHumiAlarm1.ForeColor = System.Drawing.Color.Navy
        Me.ckbHumiAlarm1.Location = New System.Drawing.Point(24, 176)
        Me.ckbHumiAlarm1.Name = "ckbHumiAlarm1"
        Me.ckbHumiAlarm1.Size = New System.Drawing.Size(112, 20)
        Me.ckbHumiAlarm1.TabIndex = 4
        Me.ckbHumiAlarm1.Text = "$Feuchte"
        '
        'txbCalcHys1
        '
        Me.txbCalcHys1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbCalcHys1.Location = New System.Drawing.Point(312, 224)
        Me.txbCalcHys1.MaxLength = 4
        Me.txbCalcHys1.Name = "txbCalcHys1"
        Me.txbCalcHys1.Size = New System.Drawing.Size(56, 22)
        Me.txbCalcHys1.TabIndex = 15
        '
        'txbTempHys1
        '
        Me.txbTempHys1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempHys1.Location = New System.Drawing.Point(312, 200)
        Me.txbTempHys1.MaxLength = 4
        Me.txbTempHys1.Name = "txbTempHys1"
        Me.txbTempHys1.Size = New System.Drawing.Size(56, 22)
        Me.txbTempHys1.TabIndex = 11
        '
        'txbHumiHys1
        '
        Me.txbHumiHys1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiHys1.Location = New System.Drawing.Point(312, 176)
        Me.txbHumiHys1.MaxLength = 4
        Me.txbHumiHys1.Name = "txbHumiHys1"
        Me.txbHumiHys1.Size = New System.Drawing.Size(56, 22)
        Me.txbHumiHys1.TabIndex = 7
        '
        'txbCalcHi1
        '
        Me.txbCalcHi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbCalcHi1.Location = New System.Drawing.Point(232, 224)
        Me.txbCalcHi1.MaxLength = 6
        Me.txbCalcHi1.Name = "txbCalcHi1"
        Me.txbCalcHi1.Size = New System.Drawing.Size(56, 22)
        Me.txbCalcHi1.TabIndex = 14
        '
        'txbTempHi1
        '
        Me.txbTempHi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempHi1.Location = New System.Drawing.Point(232, 200)
        Me.txbTempHi1.MaxLength = 6
        Me.txbTempHi1.Name = "txbTempHi1"
        Me.txbTempHi1.Size = New System.Drawing.Size(56, 22)
        Me.txbTempHi1.TabIndex = 10
        '
        'txbHumiHi1
        '
        Me.txbHumiHi1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiHi1.Location = New System.Drawing.Point(232, 176)
        Me.txbHumiHi1.MaxLength = 6
        Me.txbHumiHi1.Name = "txbHumiHi1"
        Me.txbHumiHi1.Size = New System.Drawing.Size(56, 22)
        Me.txbHumiHi1.TabIndex = 6
        '
        'txbCalcLo1
        '
        Me.txbCalcLo1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbCalcLo1.Location = New System.Drawing.Point(152, 224)
        Me.txbCalcLo1.MaxLength = 6
        Me.txbCalcLo1.Name = "txbCalcLo1"
        Me.txbCalcLo1.Size = New System.Drawing.Size(56, 22)
        Me.txbCalcLo1.TabIndex = 13
        '
        'txbTempLo1
        '
        Me.txbTempLo1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempLo1.Location = New System.Drawing.Point(152, 200)
        Me.txbTempLo1.MaxLength = 6
        Me.txbTempLo1.Name = "txbTempLo1"
        Me.txbTempLo1.Size = New System.Drawing.Size(56, 22)
        Me.txbTempLo1.TabIndex = 9
        '
        'txbHumiLo1
        '
        Me.txbHumiLo1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiLo1.Location = New System.Drawing.Point(152, 176)
        Me.txbHumiLo1.MaxLength = 6
        Me.txbHumiLo1.Name = "txbHumiLo1"
        Me.txbHumiLo1.Size = New System.Drawing.Size(56, 22)
        Me.txbHumiLo1.TabIndex = 5
        '
        'lblCalc1
        '
        Me.lblCalc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalc1.ForeColor = System.Drawing.Color.Navy
        Me.lblCalc1.Location = New System.Drawing.Point(16, 104)
        Me.lblCalc1.Name = "lblCalc1"
        Me.lblCalc1.Size = New System.Drawing.Size(128, 16)
        Me.lblCalc1.TabIndex = 85
        Me.lblCalc1.Text = "$Berechnung"
        '
        'cbCalc1
        '
        Me.cbCalc1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalc1.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.cbCalc1.Location = New System.Drawing.Point(152, 104)
        Me.cbCalc1.Name = "cbCalc1"
        Me.cbCalc1.Size = New System.Drawing.Size(232, 24)
        Me.cbCalc1.TabIndex = 1
        '
        'txbPressConst1
        '
        Me.txbPressConst1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPressConst1.Location = New System.Drawing.Point(152, 128)
        Me.txbPressConst1.MaxLength = 8
        Me.txbPressConst1.Name = "txbPressConst1"
        Me.txbPressConst1.Size = New System.Drawing.Size(70, 21)
        Me.txbPressConst1.TabIndex = 3
        '
        'lblAdjustResult1
        '
        Me.lblAdjustResult1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustResult1.ForeColor = System.Drawing.Color.Navy
        Me.lblAdjustResult1.Location = New System.Drawing.Point(152, 40)
        Me.lblAdjustResult1.Name = "lblAdjustResult1"
        Me.lblAdjustResult1.Size = New System.Drawing.Size(208, 18)
        Me.lblAdjustResult1.TabIndex = 81
        Me.lblAdjustResult1.Text = "25.11.2002"
        '
        'lblSerialResult1
        '
        Me.lblSerialResult1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialResult1.ForeColor = System.Drawing.Color.Navy
        Me.lblSerialResult1.Location = New System.Drawing.Point(152, 24)
        Me.lblSerialResult1.Name = "lblSerialResult1"
        Me.lblSerialResult1.Size = New System.Drawing.Size(208, 18)
        Me.lblSerialResult1.TabIndex = 79
        Me.lblSerialResult1.Text = "124569 / 2.0c"
        '
        'lblSerial1
        '
        Me.lblSerial1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerial1.ForeColor = System.Drawing.Color.Navy
        Me.lblSerial1.Location = New System.Drawing.Point(16, 24)
        Me.lblSerial1.Name = "lblSerial1"
        Me.lblSerial1.Size = New System.Drawing.Size(128, 16)
        Me.lblSerial1.TabIndex = 78
        Me.lblSerial1.Text = "$SNR / Version"
        '
        'Panel1g
        '
        Me.Panel1g.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1g.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1g.Controls.Add(Me.lblInterfaceType)
        Me.Panel1g.Controls.Add(Me.Lbl1gRS)
        Me.Panel1g.Controls.Add(Me.cbBaudrate)
        Me.Panel1g.Controls.Add(Me.lbl1gDBit)
        Me.Panel1g.Controls.Add(Me.lbl1g_protocol)
        Me.Panel1g.Controls.Add(Me.lbl1gPar_result)
        Me.Panel1g.Controls.Add(Me.lbl1gSBit_result)
        Me.Panel1g.Controls.Add(Me.lbl1gDBit_result)
        Me.Panel1g.Controls.Add(Me.lbl1gSBit)
        Me.Panel1g.Controls.Add(Me.lbl1gPar)
        Me.Panel1g.Controls.Add(Me.lbl1gBaud)
        Me.Panel1g.Controls.Add(Me.Lbl1gTitle)
        Me.Panel1g.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1g.Location = New System.Drawing.Point(0, 0)
        Me.Panel1g.Name = "Panel1g"
        Me.Panel1g.Size = New System.Drawing.Size(664, 345)
        Me.Panel1g.TabIndex = 38
        '
        'lblInterfaceType
        '
        Me.lblInterfaceType.BackColor = System.Drawing.Color.Transparent
        Me.lblInterfaceType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterfaceType.ForeColor = System.Drawing.Color.Navy
        Me.lblInterfaceType.Location = New System.Drawing.Point(328, 80)
        Me.lblInterfaceType.Name = "lblInterfaceType"
        Me.lblInterfaceType.Size = New System.Drawing.Size(296, 18)
        Me.lblInterfaceType.TabIndex = 51
        Me.lblInterfaceType.Text = "$Interface"
        '
        'Lbl1gRS
        '
        Me.Lbl1gRS.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1gRS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1gRS.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1gRS.Location = New System.Drawing.Point(176, 80)
        Me.Lbl1gRS.Name = "Lbl1gRS"
        Me.Lbl1gRS.Size = New System.Drawing.Size(136, 18)
        Me.Lbl1gRS.TabIndex = 50
        Me.Lbl1gRS.Text = "xSchnittstelle"
        '
        'cbBaudrate
        '
        Me.cbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaudrate.Items.AddRange(New Object() {"19200", "57600"})
        Me.cbBaudrate.Location = New System.Drawing.Point(424, 142)
        Me.cbBaudrate.Name = "cbBaudrate"
        Me.cbBaudrate.Size = New System.Drawing.Size(88, 21)
        Me.cbBaudrate.TabIndex = 49
        '
        'lbl1gDBit
        '
        Me.lbl1gDBit.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gDBit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gDBit.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gDBit.Location = New System.Drawing.Point(328, 164)
        Me.lbl1gDBit.Name = "lbl1gDBit"
        Me.lbl1gDBit.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gDBit.TabIndex = 48
        Me.lbl1gDBit.Text = "xDatenbit"
        '
        'lbl1g_protocol
        '
        Me.lbl1g_protocol.BackColor = System.Drawing.Color.Transparent
        Me.lbl1g_protocol.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1g_protocol.ForeColor = System.Drawing.Color.Navy
        Me.lbl1g_protocol.Location = New System.Drawing.Point(176, 144)
        Me.lbl1g_protocol.Name = "lbl1g_protocol"
        Me.lbl1g_protocol.Size = New System.Drawing.Size(136, 16)
        Me.lbl1g_protocol.TabIndex = 47
        Me.lbl1g_protocol.Text = "xDatenübertragung"
        '
        'lbl1gPar_result
        '
        Me.lbl1gPar_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar_result.Location = New System.Drawing.Point(424, 203)
        Me.lbl1gPar_result.Name = "lbl1gPar_result"
        Me.lbl1gPar_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gPar_result.TabIndex = 36
        Me.lbl1gPar_result.Text = "None"
        '
        'lbl1gSBit_result
        '
        Me.lbl1gSBit_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gSBit_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gSBit_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gSBit_result.Location = New System.Drawing.Point(424, 183)
        Me.lbl1gSBit_result.Name = "lbl1gSBit_result"
        Me.lbl1gSBit_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gSBit_result.TabIndex = 35
        Me.lbl1gSBit_result.Text = "1"
        '
        'lbl1gDBit_result
        '
        Me.lbl1gDBit_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gDBit_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gDBit_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gDBit_result.Location = New System.Drawing.Point(424, 163)
        Me.lbl1gDBit_result.Name = "lbl1gDBit_result"
        Me.lbl1gDBit_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gDBit_result.TabIndex = 34
        Me.lbl1gDBit_result.Text = "8"
        '
        'lbl1gSBit
        '
        Me.lbl1gSBit.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gSBit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gSBit.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gSBit.Location = New System.Drawing.Point(328, 184)
        Me.lbl1gSBit.Name = "lbl1gSBit"
        Me.lbl1gSBit.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gSBit.TabIndex = 33
        Me.lbl1gSBit.Text = "xStopbits"
        '
        'lbl1gPar
        '
        Me.lbl1gPar.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar.Location = New System.Drawing.Point(328, 204)
        Me.lbl1gPar.Name = "lbl1gPar"
        Me.lbl1gPar.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gPar.TabIndex = 31
        Me.lbl1gPar.Text = "xParität"
        '
        'lbl1gBaud
        '
        Me.lbl1gBaud.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gBaud.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gBaud.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gBaud.Location = New System.Drawing.Point(328, 144)
        Me.lbl1gBaud.Name = "lbl1gBaud"
        Me.lbl1gBaud.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gBaud.TabIndex = 29
        Me.lbl1gBaud.Text = "xBaudrate"
        '
        'Lbl1gTitle
        '
        Me.Lbl1gTitle.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1gTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1gTitle.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1gTitle.Location = New System.Drawing.Point(176, 8)
        Me.Lbl1gTitle.Name = "Lbl1gTitle"
        Me.Lbl1gTitle.Size = New System.Drawing.Size(480, 24)
        Me.Lbl1gTitle.TabIndex = 28
        Me.Lbl1gTitle.Text = "xG Schnittstellen"
        '
        'Panel1h0
        '
        Me.Panel1h0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1h0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1h0.Location = New System.Drawing.Point(0, 0)
        Me.Panel1h0.Name = "Panel1h0"
        Me.Panel1h0.Size = New System.Drawing.Size(674, 378)
        Me.Panel1h0.TabIndex = 45
        Me.Panel1h0.Visible = False
        '
        'Panel1l
        '
        Me.Panel1l.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1l.Controls.Add(Me.cmbx9)
        Me.Panel1l.Controls.Add(Me.Lbl21)
        Me.Panel1l.Controls.Add(Me.cmbx8)
        Me.Panel1l.Controls.Add(Me.Lbl20)
        Me.Panel1l.Controls.Add(Me.cmbx7)
        Me.Panel1l.Controls.Add(Me.Lbl19)
        Me.Panel1l.Controls.Add(Me.Lbl100)
        Me.Panel1l.Controls.Add(Me.ChckBx3)
        Me.Panel1l.Controls.Add(Me.cmbx6)
        Me.Panel1l.Controls.Add(Me.LblMode)
        Me.Panel1l.Controls.Add(Me.TB1)
        Me.Panel1l.Controls.Add(Me.Lbl13)
        Me.Panel1l.Controls.Add(Me.LblCont)
        Me.Panel1l.Controls.Add(Me.LblAcc)
        Me.Panel1l.Controls.Add(Me.Cmbx5)
        Me.Panel1l.Controls.Add(Me.Lbl0)
        Me.Panel1l.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1l.Location = New System.Drawing.Point(0, 0)
        Me.Panel1l.Name = "Panel1l"
        Me.Panel1l.Size = New System.Drawing.Size(664, 345)
        Me.Panel1l.TabIndex = 46
        Me.Panel1l.Visible = False
        '
        'cmbx9
        '
        Me.cmbx9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbx9.Items.AddRange(New Object() {".", "/", "-"})
        Me.cmbx9.Location = New System.Drawing.Point(376, 160)
        Me.cmbx9.Name = "cmbx9"
        Me.cmbx9.Size = New System.Drawing.Size(200, 22)
        Me.cmbx9.TabIndex = 109
        '
        'Lbl21
        '
        Me.Lbl21.BackColor = System.Drawing.Color.Transparent
        Me.Lbl21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl21.ForeColor = System.Drawing.Color.Navy
        Me.Lbl21.Location = New System.Drawing.Point(192, 160)
        Me.Lbl21.Name = "Lbl21"
        Me.Lbl21.Size = New System.Drawing.Size(176, 18)
        Me.Lbl21.TabIndex = 110
        Me.Lbl21.Text = "$Trennzeichen:"
        '
        'cmbx8
        '
        Me.cmbx8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbx8.Items.AddRange(New Object() {"dd mm yyyy", "mm dd yyyy", "yyyy mm dd"})
        Me.cmbx8.Location = New System.Drawing.Point(376, 128)
        Me.cmbx8.Name = "cmbx8"
        Me.cmbx8.Size = New System.Drawing.Size(200, 22)
        Me.cmbx8.TabIndex = 107
        '
        'Lbl20
        '
        Me.Lbl20.BackColor = System.Drawing.Color.Transparent
        Me.Lbl20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl20.ForeColor = System.Drawing.Color.Navy
        Me.Lbl20.Location = New System.Drawing.Point(192, 128)
        Me.Lbl20.Name = "Lbl20"
        Me.Lbl20.Size = New System.Drawing.Size(176, 18)
        Me.Lbl20.TabIndex = 108
        Me.Lbl20.Text = "$Datum Modus:"
        '
        'cmbx7
        '
        Me.cmbx7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbx7.Items.AddRange(New Object() {"$Nichts", "$Zeit", "$Datum", "$Fühlernamen"})
        Me.cmbx7.Location = New System.Drawing.Point(376, 96)
        Me.cmbx7.Name = "cmbx7"
        Me.cmbx7.Size = New System.Drawing.Size(200, 22)
        Me.cmbx7.TabIndex = 105
        '
        'Lbl19
        '
        Me.Lbl19.BackColor = System.Drawing.Color.Transparent
        Me.Lbl19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl19.ForeColor = System.Drawing.Color.Navy
        Me.Lbl19.Location = New System.Drawing.Point(192, 96)
        Me.Lbl19.Name = "Lbl19"
        Me.Lbl19.Size = New System.Drawing.Size(176, 18)
        Me.Lbl19.TabIndex = 106
        Me.Lbl19.Text = "$Dritte Zeile:"
        '
        'Lbl100
        '
        Me.Lbl100.BackColor = System.Drawing.Color.Transparent
        Me.Lbl100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl100.ForeColor = System.Drawing.Color.Navy
        Me.Lbl100.Location = New System.Drawing.Point(544, 256)
        Me.Lbl100.Name = "Lbl100"
        Me.Lbl100.Size = New System.Drawing.Size(48, 24)
        Me.Lbl100.TabIndex = 104
        Me.Lbl100.Text = "100%"
        '
        'ChckBx3
        '
        Me.ChckBx3.BackColor = System.Drawing.Color.Transparent
        Me.ChckBx3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChckBx3.ForeColor = System.Drawing.Color.Navy
        Me.ChckBx3.Location = New System.Drawing.Point(192, 200)
        Me.ChckBx3.Name = "ChckBx3"
        Me.ChckBx3.Size = New System.Drawing.Size(440, 20)
        Me.ChckBx3.TabIndex = 101
        Me.ChckBx3.Text = "$Trend darstellen"
        Me.ChckBx3.UseVisualStyleBackColor = False
        '
        'cmbx6
        '
        Me.cmbx6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbx6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbx6.Items.AddRange(New Object() {"$Feuchte und Temperatur", "$Feuchte und Berechnung", "$Temperatur und Berechnung"})
        Me.cmbx6.Location = New System.Drawing.Point(376, 32)
        Me.cmbx6.Name = "cmbx6"
        Me.cmbx6.Size = New System.Drawing.Size(200, 22)
        Me.cmbx6.TabIndex = 96
        '
        'LblMode
        '
        Me.LblMode.BackColor = System.Drawing.Color.Transparent
        Me.LblMode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMode.ForeColor = System.Drawing.Color.Navy
        Me.LblMode.Location = New System.Drawing.Point(192, 32)
        Me.LblMode.Name = "LblMode"
        Me.LblMode.Size = New System.Drawing.Size(176, 18)
        Me.LblMode.TabIndex = 97
        Me.LblMode.Text = "$Anzeige Modus"
        '
        'TB1
        '
        Me.TB1.AutoSize = False
        Me.TB1.BackColor = System.Drawing.Color.White
        Me.TB1.Location = New System.Drawing.Point(216, 248)
        Me.TB1.Maximum = 22
        Me.TB1.Minimum = 16
        Me.TB1.Name = "TB1"
        Me.TB1.Size = New System.Drawing.Size(328, 32)
        Me.TB1.TabIndex = 58
        Me.TB1.Value = 19
        '
        'Lbl13
        '
        Me.Lbl13.BackColor = System.Drawing.Color.Transparent
        Me.Lbl13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl13.ForeColor = System.Drawing.Color.Navy
        Me.Lbl13.Location = New System.Drawing.Point(176, 8)
        Me.Lbl13.Name = "Lbl13"
        Me.Lbl13.Size = New System.Drawing.Size(480, 24)
        Me.Lbl13.TabIndex = 57
        Me.Lbl13.Text = "$Display"
        '
        'LblCont
        '
        Me.LblCont.BackColor = System.Drawing.Color.Transparent
        Me.LblCont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCont.ForeColor = System.Drawing.Color.Navy
        Me.LblCont.Location = New System.Drawing.Point(192, 224)
        Me.LblCont.Name = "LblCont"
        Me.LblCont.Size = New System.Drawing.Size(176, 18)
        Me.LblCont.TabIndex = 102
        Me.LblCont.Text = "$Kontrast"
        '
        'LblAcc
        '
        Me.LblAcc.BackColor = System.Drawing.Color.Transparent
        Me.LblAcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAcc.ForeColor = System.Drawing.Color.Navy
        Me.LblAcc.Location = New System.Drawing.Point(192, 64)
        Me.LblAcc.Name = "LblAcc"
        Me.LblAcc.Size = New System.Drawing.Size(176, 18)
        Me.LblAcc.TabIndex = 100
        Me.LblAcc.Text = "$Genauigkeit Messwerte :"
        '
        'Cmbx5
        '
        Me.Cmbx5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmbx5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmbx5.Items.AddRange(New Object() {"$keine Nachkommastelle", "$1 Nachkommastelle", "$2 Nachkommastelle"})
        Me.Cmbx5.Location = New System.Drawing.Point(376, 64)
        Me.Cmbx5.Name = "Cmbx5"
        Me.Cmbx5.Size = New System.Drawing.Size(200, 22)
        Me.Cmbx5.TabIndex = 99
        '
        'Lbl0
        '
        Me.Lbl0.BackColor = System.Drawing.Color.Transparent
        Me.Lbl0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl0.ForeColor = System.Drawing.Color.Navy
        Me.Lbl0.Location = New System.Drawing.Point(192, 256)
        Me.Lbl0.Name = "Lbl0"
        Me.Lbl0.Size = New System.Drawing.Size(24, 24)
        Me.Lbl0.TabIndex = 103
        Me.Lbl0.Text = "0"
        '
        'Panel1m
        '
        Me.Panel1m.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1m.Controls.Add(Me.DTP4)
        Me.Panel1m.Controls.Add(Me.DTP3)
        Me.Panel1m.Controls.Add(Me.Lbl15)
        Me.Panel1m.Controls.Add(Me.Lbl14)
        Me.Panel1m.Controls.Add(Me.ChckBx1)
        Me.Panel1m.Controls.Add(Me.Label12)
        Me.Panel1m.Controls.Add(Me.GrpBox1)
        Me.Panel1m.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1m.Location = New System.Drawing.Point(0, 0)
        Me.Panel1m.Name = "Panel1m"
        Me.Panel1m.Size = New System.Drawing.Size(664, 345)
        Me.Panel1m.TabIndex = 46
        Me.Panel1m.Visible = False
        '
        'DTP4
        '
        Me.DTP4.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP4.CustomFormat = "HH:mm"
        Me.DTP4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP4.Location = New System.Drawing.Point(550, 272)
        Me.DTP4.Name = "DTP4"
        Me.DTP4.ShowUpDown = True
        Me.DTP4.Size = New System.Drawing.Size(72, 20)
        Me.DTP4.TabIndex = 60
        Me.DTP4.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'DTP3
        '
        Me.DTP3.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP3.CustomFormat = "HH:mm"
        Me.DTP3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP3.Location = New System.Drawing.Point(424, 272)
        Me.DTP3.Name = "DTP3"
        Me.DTP3.ShowUpDown = True
        Me.DTP3.Size = New System.Drawing.Size(72, 20)
        Me.DTP3.TabIndex = 59
        Me.DTP3.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Lbl15
        '
        Me.Lbl15.BackColor = System.Drawing.Color.Transparent
        Me.Lbl15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl15.ForeColor = System.Drawing.Color.Navy
        Me.Lbl15.Location = New System.Drawing.Point(504, 272)
        Me.Lbl15.Name = "Lbl15"
        Me.Lbl15.Size = New System.Drawing.Size(40, 18)
        Me.Lbl15.TabIndex = 34
        Me.Lbl15.Text = "$bis:"
        Me.Lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl14
        '
        Me.Lbl14.BackColor = System.Drawing.Color.Transparent
        Me.Lbl14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl14.ForeColor = System.Drawing.Color.Navy
        Me.Lbl14.Location = New System.Drawing.Point(384, 272)
        Me.Lbl14.Name = "Lbl14"
        Me.Lbl14.Size = New System.Drawing.Size(40, 18)
        Me.Lbl14.TabIndex = 32
        Me.Lbl14.Text = "$von:"
        Me.Lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChckBx1
        '
        Me.ChckBx1.BackColor = System.Drawing.Color.Transparent
        Me.ChckBx1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChckBx1.ForeColor = System.Drawing.Color.Navy
        Me.ChckBx1.Location = New System.Drawing.Point(176, 272)
        Me.ChckBx1.Name = "ChckBx1"
        Me.ChckBx1.Size = New System.Drawing.Size(208, 18)
        Me.ChckBx1.TabIndex = 31
        Me.ChckBx1.Text = "$Aktiv Zeit (gilt für beide Relais)"
        Me.ChckBx1.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(176, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(480, 24)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "$ Relais 1"
        '
        'GrpBox1
        '
        Me.GrpBox1.BackColor = System.Drawing.Color.Transparent
        Me.GrpBox1.Controls.Add(Me.TxtBx3)
        Me.GrpBox1.Controls.Add(Me.Lbl5)
        Me.GrpBox1.Controls.Add(Me.TxtBx2)
        Me.GrpBox1.Controls.Add(Me.Lbl4)
        Me.GrpBox1.Controls.Add(Me.TxtBx1)
        Me.GrpBox1.Controls.Add(Me.Lbl3)
        Me.GrpBox1.Controls.Add(Me.Lbl2)
        Me.GrpBox1.Controls.Add(Me.CmbBx2)
        Me.GrpBox1.Controls.Add(Me.Lbl1)
        Me.GrpBox1.Controls.Add(Me.CmbBx1)
        Me.GrpBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpBox1.Location = New System.Drawing.Point(176, 40)
        Me.GrpBox1.Name = "GrpBox1"
        Me.GrpBox1.Size = New System.Drawing.Size(482, 216)
        Me.GrpBox1.TabIndex = 0
        Me.GrpBox1.TabStop = False
        '
        'TxtBx3
        '
        Me.TxtBx3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx3.Location = New System.Drawing.Point(198, 176)
        Me.TxtBx3.Name = "TxtBx3"
        Me.TxtBx3.Size = New System.Drawing.Size(100, 22)
        Me.TxtBx3.TabIndex = 19
        '
        'Lbl5
        '
        Me.Lbl5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl5.ForeColor = System.Drawing.Color.Navy
        Me.Lbl5.Location = New System.Drawing.Point(10, 178)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(184, 18)
        Me.Lbl5.TabIndex = 18
        Me.Lbl5.Text = "$Obere Hysterese"
        Me.Lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBx2
        '
        Me.TxtBx2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx2.Location = New System.Drawing.Point(198, 144)
        Me.TxtBx2.Name = "TxtBx2"
        Me.TxtBx2.Size = New System.Drawing.Size(100, 22)
        Me.TxtBx2.TabIndex = 17
        '
        'Lbl4
        '
        Me.Lbl4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl4.ForeColor = System.Drawing.Color.Navy
        Me.Lbl4.Location = New System.Drawing.Point(10, 146)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(184, 18)
        Me.Lbl4.TabIndex = 16
        Me.Lbl4.Text = "$Untere Hysterese"
        Me.Lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBx1
        '
        Me.TxtBx1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx1.Location = New System.Drawing.Point(198, 112)
        Me.TxtBx1.Name = "TxtBx1"
        Me.TxtBx1.Size = New System.Drawing.Size(100, 22)
        Me.TxtBx1.TabIndex = 15
        '
        'Lbl3
        '
        Me.Lbl3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl3.ForeColor = System.Drawing.Color.Navy
        Me.Lbl3.Location = New System.Drawing.Point(10, 114)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(184, 18)
        Me.Lbl3.TabIndex = 14
        Me.Lbl3.Text = "$Schaltwert"
        Me.Lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl2
        '
        Me.Lbl2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl2.ForeColor = System.Drawing.Color.Navy
        Me.Lbl2.Location = New System.Drawing.Point(10, 66)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(184, 24)
        Me.Lbl2.TabIndex = 13
        Me.Lbl2.Text = "$Gewählte Grösse"
        Me.Lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbBx2
        '
        Me.CmbBx2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBx2.Items.AddRange(New Object() {"$Feuchte", "$Temperatur", "$Berechnung"})
        Me.CmbBx2.Location = New System.Drawing.Point(198, 64)
        Me.CmbBx2.Name = "CmbBx2"
        Me.CmbBx2.Size = New System.Drawing.Size(176, 24)
        Me.CmbBx2.TabIndex = 12
        Me.CmbBx2.Text = "$Feuchte"
        '
        'Lbl1
        '
        Me.Lbl1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1.Location = New System.Drawing.Point(10, 26)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(184, 18)
        Me.Lbl1.TabIndex = 11
        Me.Lbl1.Text = "$Betriebsmodus"
        Me.Lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbBx1
        '
        Me.CmbBx1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBx1.Items.AddRange(New Object() {"$Normally Open", "$Normally Closed"})
        Me.CmbBx1.Location = New System.Drawing.Point(198, 24)
        Me.CmbBx1.Name = "CmbBx1"
        Me.CmbBx1.Size = New System.Drawing.Size(268, 24)
        Me.CmbBx1.TabIndex = 10
        Me.CmbBx1.Text = "$Normally Open"
        '
        'Panel1n
        '
        Me.Panel1n.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1n.Controls.Add(Me.GrpBox2)
        Me.Panel1n.Controls.Add(Me.DTP2)
        Me.Panel1n.Controls.Add(Me.Label11)
        Me.Panel1n.Controls.Add(Me.Lbl16)
        Me.Panel1n.Controls.Add(Me.Lbl17)
        Me.Panel1n.Controls.Add(Me.ChckBx2)
        Me.Panel1n.Controls.Add(Me.DTP1)
        Me.Panel1n.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1n.Location = New System.Drawing.Point(0, 0)
        Me.Panel1n.Name = "Panel1n"
        Me.Panel1n.Size = New System.Drawing.Size(664, 345)
        Me.Panel1n.TabIndex = 46
        Me.Panel1n.Visible = False
        '
        'GrpBox2
        '
        Me.GrpBox2.BackColor = System.Drawing.Color.Transparent
        Me.GrpBox2.Controls.Add(Me.TxtBx4)
        Me.GrpBox2.Controls.Add(Me.Lbl6)
        Me.GrpBox2.Controls.Add(Me.TxtBx5)
        Me.GrpBox2.Controls.Add(Me.Lbl7)
        Me.GrpBox2.Controls.Add(Me.TxtBx6)
        Me.GrpBox2.Controls.Add(Me.Lbl8)
        Me.GrpBox2.Controls.Add(Me.Lbl9)
        Me.GrpBox2.Controls.Add(Me.CmbBx3)
        Me.GrpBox2.Controls.Add(Me.Lbl10)
        Me.GrpBox2.Controls.Add(Me.CmbBx4)
        Me.GrpBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpBox2.Location = New System.Drawing.Point(176, 40)
        Me.GrpBox2.Name = "GrpBox2"
        Me.GrpBox2.Size = New System.Drawing.Size(482, 216)
        Me.GrpBox2.TabIndex = 1
        Me.GrpBox2.TabStop = False
        '
        'TxtBx4
        '
        Me.TxtBx4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx4.Location = New System.Drawing.Point(198, 176)
        Me.TxtBx4.Name = "TxtBx4"
        Me.TxtBx4.Size = New System.Drawing.Size(102, 22)
        Me.TxtBx4.TabIndex = 19
        '
        'Lbl6
        '
        Me.Lbl6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl6.ForeColor = System.Drawing.Color.Navy
        Me.Lbl6.Location = New System.Drawing.Point(10, 178)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(184, 18)
        Me.Lbl6.TabIndex = 18
        Me.Lbl6.Text = "$Obere Hysterese"
        Me.Lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBx5
        '
        Me.TxtBx5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx5.Location = New System.Drawing.Point(198, 144)
        Me.TxtBx5.Name = "TxtBx5"
        Me.TxtBx5.Size = New System.Drawing.Size(102, 22)
        Me.TxtBx5.TabIndex = 17
        '
        'Lbl7
        '
        Me.Lbl7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl7.ForeColor = System.Drawing.Color.Navy
        Me.Lbl7.Location = New System.Drawing.Point(10, 146)
        Me.Lbl7.Name = "Lbl7"
        Me.Lbl7.Size = New System.Drawing.Size(184, 18)
        Me.Lbl7.TabIndex = 16
        Me.Lbl7.Text = "$Untere Hysterese"
        Me.Lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBx6
        '
        Me.TxtBx6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBx6.Location = New System.Drawing.Point(198, 112)
        Me.TxtBx6.Name = "TxtBx6"
        Me.TxtBx6.Size = New System.Drawing.Size(102, 22)
        Me.TxtBx6.TabIndex = 15
        '
        'Lbl8
        '
        Me.Lbl8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl8.ForeColor = System.Drawing.Color.Navy
        Me.Lbl8.Location = New System.Drawing.Point(10, 114)
        Me.Lbl8.Name = "Lbl8"
        Me.Lbl8.Size = New System.Drawing.Size(184, 18)
        Me.Lbl8.TabIndex = 14
        Me.Lbl8.Text = "$Schaltwert"
        Me.Lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl9
        '
        Me.Lbl9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl9.ForeColor = System.Drawing.Color.Navy
        Me.Lbl9.Location = New System.Drawing.Point(10, 66)
        Me.Lbl9.Name = "Lbl9"
        Me.Lbl9.Size = New System.Drawing.Size(184, 24)
        Me.Lbl9.TabIndex = 13
        Me.Lbl9.Text = "$Gewählte Grösse"
        Me.Lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbBx3
        '
        Me.CmbBx3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBx3.Items.AddRange(New Object() {"$Feuchte", "$Temperatur", "$Berechnung"})
        Me.CmbBx3.Location = New System.Drawing.Point(198, 64)
        Me.CmbBx3.Name = "CmbBx3"
        Me.CmbBx3.Size = New System.Drawing.Size(176, 24)
        Me.CmbBx3.TabIndex = 12
        Me.CmbBx3.Text = "$Feuchte"
        '
        'Lbl10
        '
        Me.Lbl10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl10.ForeColor = System.Drawing.Color.Navy
        Me.Lbl10.Location = New System.Drawing.Point(10, 26)
        Me.Lbl10.Name = "Lbl10"
        Me.Lbl10.Size = New System.Drawing.Size(184, 18)
        Me.Lbl10.TabIndex = 11
        Me.Lbl10.Text = "$Betriebsmodus"
        Me.Lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbBx4
        '
        Me.CmbBx4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBx4.Items.AddRange(New Object() {"$Normally Open", "$Normally Closed"})
        Me.CmbBx4.Location = New System.Drawing.Point(198, 24)
        Me.CmbBx4.Name = "CmbBx4"
        Me.CmbBx4.Size = New System.Drawing.Size(268, 24)
        Me.CmbBx4.TabIndex = 10
        Me.CmbBx4.Text = "$Normally Open"
        '
        'DTP2
        '
        Me.DTP2.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP2.CustomFormat = "HH:mm"
        Me.DTP2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP2.Location = New System.Drawing.Point(550, 272)
        Me.DTP2.Name = "DTP2"
        Me.DTP2.ShowUpDown = True
        Me.DTP2.Size = New System.Drawing.Size(72, 20)
        Me.DTP2.TabIndex = 58
        Me.DTP2.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(176, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(480, 24)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "$ Relais 2"
        '
        'Lbl16
        '
        Me.Lbl16.BackColor = System.Drawing.Color.Transparent
        Me.Lbl16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl16.ForeColor = System.Drawing.Color.Navy
        Me.Lbl16.Location = New System.Drawing.Point(504, 272)
        Me.Lbl16.Name = "Lbl16"
        Me.Lbl16.Size = New System.Drawing.Size(40, 18)
        Me.Lbl16.TabIndex = 57
        Me.Lbl16.Text = "$bis:"
        Me.Lbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl17
        '
        Me.Lbl17.BackColor = System.Drawing.Color.Transparent
        Me.Lbl17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl17.ForeColor = System.Drawing.Color.Navy
        Me.Lbl17.Location = New System.Drawing.Point(384, 272)
        Me.Lbl17.Name = "Lbl17"
        Me.Lbl17.Size = New System.Drawing.Size(40, 18)
        Me.Lbl17.TabIndex = 55
        Me.Lbl17.Text = "$von:"
        Me.Lbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChckBx2
        '
        Me.ChckBx2.BackColor = System.Drawing.Color.Transparent
        Me.ChckBx2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChckBx2.ForeColor = System.Drawing.Color.Navy
        Me.ChckBx2.Location = New System.Drawing.Point(176, 272)
        Me.ChckBx2.Name = "ChckBx2"
        Me.ChckBx2.Size = New System.Drawing.Size(208, 18)
        Me.ChckBx2.TabIndex = 54
        Me.ChckBx2.Text = "$Aktiv Zeit (gilt für beide Relais)"
        Me.ChckBx2.UseVisualStyleBackColor = False
        '
        'DTP1
        '
        Me.DTP1.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP1.CustomFormat = "HH:mm"
        Me.DTP1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP1.Location = New System.Drawing.Point(424, 272)
        Me.DTP1.Name = "DTP1"
        Me.DTP1.ShowUpDown = True
        Me.DTP1.Size = New System.Drawing.Size(72, 20)
        Me.DTP1.TabIndex = 53
        Me.DTP1.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "dat"
        Me.SaveFileDialog1.Filter = "xKonfigurationsdateien|*.dat|xAlle Dateien|*.*"
        Me.SaveFileDialog1.Title = "xKonfiguration speichern"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "xKonfigurationsdateien|*.dat;*.sys|xAlle Dateien|*.*"
        Me.OpenFileDialog1.Title = "xKonfigurationsdatei laden"
        '
        'frmHygroStat
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(664, 345)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PanelTrv)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.Panel1b)
        Me.Controls.Add(Me.Panel1k)
        Me.Controls.Add(Me.Panel1l)
        Me.Controls.Add(Me.Panel1m)
        Me.Controls.Add(Me.Panel1n)
        Me.Controls.Add(Me.Panel1h)
        Me.Controls.Add(Me.Panel1g)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(680, 400)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(680, 400)
        Me.Name = "frmHygroStat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$HygroStat"
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrv.ResumeLayout(False)
        Me.Panel1b.ResumeLayout(False)
        Me.Panel1b.PerformLayout()
        Me.Panel1k.ResumeLayout(False)
        Me.Panel1k.PerformLayout()
        Me.Panel1h.ResumeLayout(False)
        Me.gbProbe1.ResumeLayout(False)
        Me.gbProbe1.PerformLayout()
        Me.Panel1g.ResumeLayout(False)
        Me.Panel1l.ResumeLayout(False)
        CType(Me.TB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1m.ResumeLayout(False)
        Me.GrpBox1.ResumeLayout(False)
        Me.GrpBox1.PerformLayout()
        Me.Panel1n.ResumeLayout(False)
        Me.GrpBox2.ResumeLayout(False)
        Me.GrpBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
