Partial Public Class frmFlex
    Inherits MyBaseForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ländereinstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 1")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 2")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 3")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler 4")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Fühler", New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode4, TreeNode5, TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ausgang 1")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ausgang 2")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Ausgang 3")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Analog Ausgänge", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9, TreeNode10})
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Display")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Tasten")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Versorgung")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Schnittstelle")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Formelinterpreter")
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem()
        Me.MenuItem110 = New System.Windows.Forms.MenuItem()
        Me.MenuItem111 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem120 = New System.Windows.Forms.MenuItem()
        Me.MenuItem600 = New System.Windows.Forms.MenuItem()
        Me.MenuItem610 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem650 = New System.Windows.Forms.MenuItem()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.lblInfoProg = New System.Windows.Forms.Label()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.PanelTrv = New System.Windows.Forms.Panel()
        Me.TrvSYS = New System.Windows.Forms.TreeView()
        Me.SplitterY = New System.Windows.Forms.Splitter()
        Me.Panel1b = New System.Windows.Forms.Panel()
        Me.llDeviceLock = New System.Windows.Forms.LinkLabel()
        Me.lblDeviceLockStatus = New System.Windows.Forms.Label()
        Me.lblDeviceLock = New System.Windows.Forms.Label()
        Me.cbBG = New System.Windows.Forms.ComboBox()
        Me.lblBG = New System.Windows.Forms.Label()
        Me.lblPressConst = New System.Windows.Forms.Label()
        Me.txtPressConst = New System.Windows.Forms.TextBox()
        Me.LLbl_newAdr = New System.Windows.Forms.LinkLabel()
        Me.lblConnectNr_result = New System.Windows.Forms.Label()
        Me.lblConnectNr = New System.Windows.Forms.Label()
        Me.lblMaxZ = New System.Windows.Forms.Label()
        Me.lblBText = New System.Windows.Forms.Label()
        Me.txbUsertext = New System.Windows.Forms.TextBox()
        Me.LblResultSnr = New System.Windows.Forms.Label()
        Me.LblResultRelease = New System.Windows.Forms.Label()
        Me.lblSnr = New System.Windows.Forms.Label()
        Me.lblRelease = New System.Windows.Forms.Label()
        Me.LblResultGName = New System.Windows.Forms.Label()
        Me.lblGName = New System.Windows.Forms.Label()
        Me.lblHeader1b = New System.Windows.Forms.Label()
        Me.Panel1d = New System.Windows.Forms.Panel()
        Me.Lbl1High2 = New System.Windows.Forms.Label()
        Me.CBx1dHigh2 = New System.Windows.Forms.ComboBox()
        Me.CBx1dTrend = New System.Windows.Forms.CheckBox()
        Me.CBx1dAutoChange = New System.Windows.Forms.CheckBox()
        Me.lbl1dInfo = New System.Windows.Forms.Label()
        Me.CBx1dVis = New System.Windows.Forms.ComboBox()
        Me.Lbl1High = New System.Windows.Forms.Label()
        Me.CBx1dHigh = New System.Windows.Forms.ComboBox()
        Me.Lbl1dVis = New System.Windows.Forms.Label()
        Me.Lbl1dTitle = New System.Windows.Forms.Label()
        Me.Panel1f = New System.Windows.Forms.Panel()
        Me.lbl1fhelp2 = New System.Windows.Forms.Label()
        Me.ChkBx1fclose2 = New System.Windows.Forms.CheckBox()
        Me.lbl1fTitle = New System.Windows.Forms.Label()
        Me.Panel1k = New System.Windows.Forms.Panel()
        Me.rbLanguageExtern = New System.Windows.Forms.RadioButton()
        Me.rbLanguageIntern = New System.Windows.Forms.RadioButton()
        Me.LLbl1kUnitMetrish = New System.Windows.Forms.LinkLabel()
        Me.LLbl1kUnitEnglish = New System.Windows.Forms.LinkLabel()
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
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel()
        Me.lbl1klanquage = New System.Windows.Forms.Label()
        Me.Lbl1kHaeder = New System.Windows.Forms.Label()
        Me.Panel1j = New System.Windows.Forms.Panel()
        Me.lbl1jExPower_answere = New System.Windows.Forms.Label()
        Me.lbl1jExPower = New System.Windows.Forms.Label()
        Me.lbl1j0 = New System.Windows.Forms.Label()
        Me.lblVis1j = New System.Windows.Forms.Label()
        Me.CBx1j = New System.Windows.Forms.ComboBox()
        Me.PBar1j = New System.Windows.Forms.ProgressBar()
        Me.lbl1jPower = New System.Windows.Forms.Label()
        Me.lbl1jTitle = New System.Windows.Forms.Label()
        Me.lbl1j100 = New System.Windows.Forms.Label()
        Me.Panel1h = New System.Windows.Forms.Panel()
        Me.Lbl1h_Title = New System.Windows.Forms.Label()
        Me.Panel1g = New System.Windows.Forms.Panel()
        Me.lblInterfaceType = New System.Windows.Forms.Label()
        Me.Lbl1gRS = New System.Windows.Forms.Label()
        Me.cbBaudrate = New System.Windows.Forms.ComboBox()
        Me.lbl1gDBit = New System.Windows.Forms.Label()
        Me.lbl1g_protocol = New System.Windows.Forms.Label()
        Me.lbl1gPar_result = New System.Windows.Forms.Label()
        Me.lbl1gSBit_result = New System.Windows.Forms.Label()
        Me.lbl1gDBit_result = New System.Windows.Forms.Label()
        Me.lbl1gSBit = New System.Windows.Forms.Label()
        Me.lbl1gPar = New System.Windows.Forms.Label()
        Me.lbl1gBaud = New System.Windows.Forms.Label()
        Me.Lbl1gTitle = New System.Windows.Forms.Label()
        Me.pnlOut = New System.Windows.Forms.Panel()
        Me.lblOutTitle = New System.Windows.Forms.Label()
        Me.Panel1h0 = New System.Windows.Forms.Panel()
        Me.pnlReserve3 = New System.Windows.Forms.Panel()
        Me.pnlFomula = New System.Windows.Forms.Panel()
        Me.lblFormulaUnit = New System.Windows.Forms.Label()
        Me.lblAlertLow = New System.Windows.Forms.Label()
        Me.lblAlertHigh = New System.Windows.Forms.Label()
        Me.lblAlertHyst = New System.Windows.Forms.Label()
        Me.ckbAlertF = New System.Windows.Forms.CheckBox()
        Me.txtAlertHyst = New System.Windows.Forms.TextBox()
        Me.txtAlertHigh = New System.Windows.Forms.TextBox()
        Me.txtAlertLow = New System.Windows.Forms.TextBox()
        Me.lblFormulaTitle = New System.Windows.Forms.Label()
        Me.lblFormulaHelp = New System.Windows.Forms.Label()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.ckbFormulaEnable = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrv.SuspendLayout()
        Me.Panel1b.SuspendLayout()
        Me.Panel1d.SuspendLayout()
        Me.Panel1f.SuspendLayout()
        Me.Panel1k.SuspendLayout()
        Me.Panel1j.SuspendLayout()
        Me.Panel1h.SuspendLayout()
        Me.Panel1g.SuspendLayout()
        Me.pnlOut.SuspendLayout()
        Me.pnlFomula.SuspendLayout()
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
        TreeNode4.Text = "$Fühler 2"
        TreeNode5.Name = ""
        TreeNode5.Text = "$Fühler 3"
        TreeNode6.Name = ""
        TreeNode6.Text = "$Fühler 4"
        TreeNode7.Name = ""
        TreeNode7.Text = "$Fühler"
        TreeNode8.Name = ""
        TreeNode8.Text = "$Ausgang 1"
        TreeNode9.Name = ""
        TreeNode9.Text = "$Ausgang 2"
        TreeNode10.Name = ""
        TreeNode10.Text = "$Ausgang 3"
        TreeNode11.Name = ""
        TreeNode11.Text = "$Analog Ausgänge"
        TreeNode12.Name = ""
        TreeNode12.Text = "$Display"
        TreeNode13.Name = ""
        TreeNode13.Text = "$Tasten"
        TreeNode14.Name = ""
        TreeNode14.Text = "$Versorgung"
        TreeNode15.Name = ""
        TreeNode15.Text = "$Schnittstelle"
        TreeNode16.Name = ""
        TreeNode16.Text = "$Formelinterpreter"
        Me.TrvSYS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode7, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16})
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
        Me.Panel1b.Controls.Add(Me.cbBG)
        Me.Panel1b.Controls.Add(Me.lblBG)
        Me.Panel1b.Controls.Add(Me.lblPressConst)
        Me.Panel1b.Controls.Add(Me.txtPressConst)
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
        Me.llDeviceLock.Location = New System.Drawing.Point(440, 208)
        Me.llDeviceLock.Name = "llDeviceLock"
        Me.llDeviceLock.Size = New System.Drawing.Size(224, 18)
        Me.llDeviceLock.TabIndex = 75
        Me.llDeviceLock.TabStop = True
        Me.llDeviceLock.Text = "$Sperre aktivieren"
        '
        'lblDeviceLockStatus
        '
        Me.lblDeviceLockStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLockStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLockStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLockStatus.Location = New System.Drawing.Point(312, 208)
        Me.lblDeviceLockStatus.Name = "lblDeviceLockStatus"
        Me.lblDeviceLockStatus.Size = New System.Drawing.Size(128, 18)
        Me.lblDeviceLockStatus.TabIndex = 74
        Me.lblDeviceLockStatus.Text = "$nicht aktiv"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(176, 208)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(128, 16)
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Text = "$Geräte Sperre"
        '
        'cbBG
        '
        Me.cbBG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBG.Items.AddRange(New Object() {"$über Wasser [Dp]", "$über Eis [Fp]"})
        Me.cbBG.Location = New System.Drawing.Point(536, 272)
        Me.cbBG.Name = "cbBG"
        Me.cbBG.Size = New System.Drawing.Size(120, 24)
        Me.cbBG.TabIndex = 70
        '
        'lblBG
        '
        Me.lblBG.BackColor = System.Drawing.Color.Transparent
        Me.lblBG.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBG.ForeColor = System.Drawing.Color.Navy
        Me.lblBG.Location = New System.Drawing.Point(176, 276)
        Me.lblBG.Name = "lblBG"
        Me.lblBG.Size = New System.Drawing.Size(272, 16)
        Me.lblBG.TabIndex = 69
        Me.lblBG.Text = "$Berechnungsgrundlage"
        '
        'lblPressConst
        '
        Me.lblPressConst.BackColor = System.Drawing.Color.Transparent
        Me.lblPressConst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPressConst.ForeColor = System.Drawing.Color.Navy
        Me.lblPressConst.Location = New System.Drawing.Point(176, 251)
        Me.lblPressConst.Name = "lblPressConst"
        Me.lblPressConst.Size = New System.Drawing.Size(136, 16)
        Me.lblPressConst.TabIndex = 68
        Me.lblPressConst.Text = "$Druckkonstante"
        '
        'txtPressConst
        '
        Me.txtPressConst.Location = New System.Drawing.Point(312, 248)
        Me.txtPressConst.MaxLength = 10
        Me.txtPressConst.Name = "txtPressConst"
        Me.txtPressConst.Size = New System.Drawing.Size(72, 22)
        Me.txtPressConst.TabIndex = 67
        Me.txtPressConst.Text = "1013.25"
        '
        'LLbl_newAdr
        '
        Me.LLbl_newAdr.BackColor = System.Drawing.Color.Transparent
        Me.LLbl_newAdr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl_newAdr.Location = New System.Drawing.Point(440, 184)
        Me.LLbl_newAdr.Name = "LLbl_newAdr"
        Me.LLbl_newAdr.Size = New System.Drawing.Size(224, 18)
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
        'Panel1d
        '
        Me.Panel1d.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1d.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1d.Controls.Add(Me.Lbl1High2)
        Me.Panel1d.Controls.Add(Me.CBx1dHigh2)
        Me.Panel1d.Controls.Add(Me.CBx1dTrend)
        Me.Panel1d.Controls.Add(Me.CBx1dAutoChange)
        Me.Panel1d.Controls.Add(Me.lbl1dInfo)
        Me.Panel1d.Controls.Add(Me.CBx1dVis)
        Me.Panel1d.Controls.Add(Me.Lbl1High)
        Me.Panel1d.Controls.Add(Me.CBx1dHigh)
        Me.Panel1d.Controls.Add(Me.Lbl1dVis)
        Me.Panel1d.Controls.Add(Me.Lbl1dTitle)
        Me.Panel1d.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1d.Location = New System.Drawing.Point(0, 0)
        Me.Panel1d.Name = "Panel1d"
        Me.Panel1d.Size = New System.Drawing.Size(664, 345)
        Me.Panel1d.TabIndex = 35
        '
        'Lbl1High2
        '
        Me.Lbl1High2.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1High2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1High2.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1High2.Location = New System.Drawing.Point(176, 64)
        Me.Lbl1High2.Name = "Lbl1High2"
        Me.Lbl1High2.Size = New System.Drawing.Size(176, 18)
        Me.Lbl1High2.TabIndex = 94
        Me.Lbl1High2.Text = "xGenauigkeit Messwerte :"
        '
        'CBx1dHigh2
        '
        Me.CBx1dHigh2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dHigh2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dHigh2.Location = New System.Drawing.Point(360, 64)
        Me.CBx1dHigh2.Name = "CBx1dHigh2"
        Me.CBx1dHigh2.Size = New System.Drawing.Size(200, 22)
        Me.CBx1dHigh2.TabIndex = 93
        '
        'CBx1dTrend
        '
        Me.CBx1dTrend.BackColor = System.Drawing.Color.Transparent
        Me.CBx1dTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dTrend.ForeColor = System.Drawing.Color.Navy
        Me.CBx1dTrend.Location = New System.Drawing.Point(176, 168)
        Me.CBx1dTrend.Name = "CBx1dTrend"
        Me.CBx1dTrend.Size = New System.Drawing.Size(440, 20)
        Me.CBx1dTrend.TabIndex = 4
        Me.CBx1dTrend.Text = "$Trend darstellen"
        Me.CBx1dTrend.UseVisualStyleBackColor = False
        '
        'CBx1dAutoChange
        '
        Me.CBx1dAutoChange.BackColor = System.Drawing.Color.Transparent
        Me.CBx1dAutoChange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dAutoChange.ForeColor = System.Drawing.Color.Navy
        Me.CBx1dAutoChange.Location = New System.Drawing.Point(176, 192)
        Me.CBx1dAutoChange.Name = "CBx1dAutoChange"
        Me.CBx1dAutoChange.Size = New System.Drawing.Size(440, 20)
        Me.CBx1dAutoChange.TabIndex = 5
        Me.CBx1dAutoChange.Text = "xFühlerdarstellung: Automatisch wechseln alle 5s"
        Me.CBx1dAutoChange.UseVisualStyleBackColor = False
        '
        'lbl1dInfo
        '
        Me.lbl1dInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbl1dInfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1dInfo.ForeColor = System.Drawing.Color.Navy
        Me.lbl1dInfo.Location = New System.Drawing.Point(192, 212)
        Me.lbl1dInfo.Name = "lbl1dInfo"
        Me.lbl1dInfo.Size = New System.Drawing.Size(472, 16)
        Me.lbl1dInfo.TabIndex = 92
        Me.lbl1dInfo.Text = "xDarstellung wechselt alternierend zwischen den angeschlossenen Fühlern"
        '
        'CBx1dVis
        '
        Me.CBx1dVis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dVis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dVis.Location = New System.Drawing.Point(360, 112)
        Me.CBx1dVis.Name = "CBx1dVis"
        Me.CBx1dVis.Size = New System.Drawing.Size(200, 22)
        Me.CBx1dVis.TabIndex = 3
        '
        'Lbl1High
        '
        Me.Lbl1High.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1High.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1High.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1High.Location = New System.Drawing.Point(176, 90)
        Me.Lbl1High.Name = "Lbl1High"
        Me.Lbl1High.Size = New System.Drawing.Size(176, 18)
        Me.Lbl1High.TabIndex = 90
        Me.Lbl1High.Text = "xGenauigkeit Berechnung:"
        '
        'CBx1dHigh
        '
        Me.CBx1dHigh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dHigh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dHigh.Location = New System.Drawing.Point(360, 88)
        Me.CBx1dHigh.Name = "CBx1dHigh"
        Me.CBx1dHigh.Size = New System.Drawing.Size(200, 22)
        Me.CBx1dHigh.TabIndex = 2
        '
        'Lbl1dVis
        '
        Me.Lbl1dVis.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1dVis.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1dVis.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1dVis.Location = New System.Drawing.Point(176, 114)
        Me.Lbl1dVis.Name = "Lbl1dVis"
        Me.Lbl1dVis.Size = New System.Drawing.Size(176, 18)
        Me.Lbl1dVis.TabIndex = 88
        Me.Lbl1dVis.Text = "xAnzeige Modus :"
        '
        'Lbl1dTitle
        '
        Me.Lbl1dTitle.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1dTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1dTitle.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1dTitle.Location = New System.Drawing.Point(176, 8)
        Me.Lbl1dTitle.Name = "Lbl1dTitle"
        Me.Lbl1dTitle.Size = New System.Drawing.Size(480, 24)
        Me.Lbl1dTitle.TabIndex = 28
        Me.Lbl1dTitle.Text = "xD Display [nicht vorhanden]"
        '
        'Panel1f
        '
        Me.Panel1f.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1f.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1f.Controls.Add(Me.lbl1fhelp2)
        Me.Panel1f.Controls.Add(Me.ChkBx1fclose2)
        Me.Panel1f.Controls.Add(Me.lbl1fTitle)
        Me.Panel1f.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1f.Location = New System.Drawing.Point(0, 0)
        Me.Panel1f.Name = "Panel1f"
        Me.Panel1f.Size = New System.Drawing.Size(664, 345)
        Me.Panel1f.TabIndex = 37
        '
        'lbl1fhelp2
        '
        Me.lbl1fhelp2.BackColor = System.Drawing.Color.Transparent
        Me.lbl1fhelp2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1fhelp2.ForeColor = System.Drawing.Color.Navy
        Me.lbl1fhelp2.Location = New System.Drawing.Point(192, 88)
        Me.lbl1fhelp2.Name = "lbl1fhelp2"
        Me.lbl1fhelp2.Size = New System.Drawing.Size(240, 56)
        Me.lbl1fhelp2.TabIndex = 78
        Me.lbl1fhelp2.Text = "xSperrt alle Menüfunktionen mit denen Systemveränderungen vorgenommen werden könne" & _
            "n"
        '
        'ChkBx1fclose2
        '
        Me.ChkBx1fclose2.BackColor = System.Drawing.Color.Transparent
        Me.ChkBx1fclose2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBx1fclose2.ForeColor = System.Drawing.Color.Navy
        Me.ChkBx1fclose2.Location = New System.Drawing.Point(176, 56)
        Me.ChkBx1fclose2.Name = "ChkBx1fclose2"
        Me.ChkBx1fclose2.Size = New System.Drawing.Size(256, 24)
        Me.ChkBx1fclose2.TabIndex = 2
        Me.ChkBx1fclose2.Text = "xMenü sperren"
        Me.ChkBx1fclose2.UseVisualStyleBackColor = False
        '
        'lbl1fTitle
        '
        Me.lbl1fTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1fTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1fTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1fTitle.Location = New System.Drawing.Point(176, 8)
        Me.lbl1fTitle.Name = "lbl1fTitle"
        Me.lbl1fTitle.Size = New System.Drawing.Size(480, 24)
        Me.lbl1fTitle.TabIndex = 28
        Me.lbl1fTitle.Text = "xF Tasten [nicht vorhanden]"
        '
        'Panel1k
        '
        Me.Panel1k.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1k.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1k.Controls.Add(Me.rbLanguageExtern)
        Me.Panel1k.Controls.Add(Me.rbLanguageIntern)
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
        Me.Panel1k.Controls.Add(Me.LLbl1kLanguage)
        Me.Panel1k.Controls.Add(Me.lbl1klanquage)
        Me.Panel1k.Controls.Add(Me.Lbl1kHaeder)
        Me.Panel1k.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1k.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1k.ForeColor = System.Drawing.Color.Navy
        Me.Panel1k.Location = New System.Drawing.Point(0, 0)
        Me.Panel1k.Name = "Panel1k"
        Me.Panel1k.Size = New System.Drawing.Size(664, 345)
        Me.Panel1k.TabIndex = 42
        '
        'rbLanguageExtern
        '
        Me.rbLanguageExtern.BackColor = System.Drawing.Color.Transparent
        Me.rbLanguageExtern.Location = New System.Drawing.Point(272, 74)
        Me.rbLanguageExtern.Name = "rbLanguageExtern"
        Me.rbLanguageExtern.Size = New System.Drawing.Size(176, 20)
        Me.rbLanguageExtern.TabIndex = 104
        Me.rbLanguageExtern.Text = "$Aus Sprachdatei"
        Me.rbLanguageExtern.UseVisualStyleBackColor = False
        '
        'rbLanguageIntern
        '
        Me.rbLanguageIntern.BackColor = System.Drawing.Color.Transparent
        Me.rbLanguageIntern.Location = New System.Drawing.Point(272, 56)
        Me.rbLanguageIntern.Name = "rbLanguageIntern"
        Me.rbLanguageIntern.Size = New System.Drawing.Size(168, 20)
        Me.rbLanguageIntern.TabIndex = 103
        Me.rbLanguageIntern.Text = "$Intern (Englisch)"
        Me.rbLanguageIntern.UseVisualStyleBackColor = False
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
        Me.cmbUnitHumidity.Items.AddRange(New Object() {"$[ohne]", "%rh", "%RH", "%rF", "%HR", "Aw"})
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
        'LLbl1kLanguage
        '
        Me.LLbl1kLanguage.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kLanguage.Location = New System.Drawing.Point(448, 80)
        Me.LLbl1kLanguage.Name = "LLbl1kLanguage"
        Me.LLbl1kLanguage.Size = New System.Drawing.Size(119, 18)
        Me.LLbl1kLanguage.TabIndex = 102
        Me.LLbl1kLanguage.TabStop = True
        Me.LLbl1kLanguage.Text = "xSprachdatei laden"
        '
        'lbl1klanquage
        '
        Me.lbl1klanquage.BackColor = System.Drawing.Color.Transparent
        Me.lbl1klanquage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1klanquage.ForeColor = System.Drawing.Color.Navy
        Me.lbl1klanquage.Location = New System.Drawing.Point(176, 56)
        Me.lbl1klanquage.Name = "lbl1klanquage"
        Me.lbl1klanquage.Size = New System.Drawing.Size(96, 20)
        Me.lbl1klanquage.TabIndex = 28
        Me.lbl1klanquage.Text = "xSprache"
        Me.lbl1klanquage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Panel1j
        '
        Me.Panel1j.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1j.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1j.Controls.Add(Me.lbl1jExPower_answere)
        Me.Panel1j.Controls.Add(Me.lbl1jExPower)
        Me.Panel1j.Controls.Add(Me.lbl1j0)
        Me.Panel1j.Controls.Add(Me.lblVis1j)
        Me.Panel1j.Controls.Add(Me.CBx1j)
        Me.Panel1j.Controls.Add(Me.PBar1j)
        Me.Panel1j.Controls.Add(Me.lbl1jPower)
        Me.Panel1j.Controls.Add(Me.lbl1jTitle)
        Me.Panel1j.Controls.Add(Me.lbl1j100)
        Me.Panel1j.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1j.Location = New System.Drawing.Point(0, 0)
        Me.Panel1j.Name = "Panel1j"
        Me.Panel1j.Size = New System.Drawing.Size(664, 345)
        Me.Panel1j.TabIndex = 41
        '
        'lbl1jExPower_answere
        '
        Me.lbl1jExPower_answere.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jExPower_answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jExPower_answere.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jExPower_answere.Location = New System.Drawing.Point(320, 72)
        Me.lbl1jExPower_answere.Name = "lbl1jExPower_answere"
        Me.lbl1jExPower_answere.Size = New System.Drawing.Size(328, 16)
        Me.lbl1jExPower_answere.TabIndex = 65
        Me.lbl1jExPower_answere.Text = "xangeschlossen"
        '
        'lbl1jExPower
        '
        Me.lbl1jExPower.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jExPower.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jExPower.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jExPower.Location = New System.Drawing.Point(176, 72)
        Me.lbl1jExPower.Name = "lbl1jExPower"
        Me.lbl1jExPower.Size = New System.Drawing.Size(136, 16)
        Me.lbl1jExPower.TabIndex = 64
        Me.lbl1jExPower.Text = "xExterne Versorgung:"
        '
        'lbl1j0
        '
        Me.lbl1j0.BackColor = System.Drawing.Color.Transparent
        Me.lbl1j0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1j0.ForeColor = System.Drawing.Color.Navy
        Me.lbl1j0.Location = New System.Drawing.Point(176, 168)
        Me.lbl1j0.Name = "lbl1j0"
        Me.lbl1j0.Size = New System.Drawing.Size(24, 16)
        Me.lbl1j0.TabIndex = 62
        Me.lbl1j0.Text = "0"
        '
        'lblVis1j
        '
        Me.lblVis1j.BackColor = System.Drawing.Color.Transparent
        Me.lblVis1j.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVis1j.ForeColor = System.Drawing.Color.Navy
        Me.lblVis1j.Location = New System.Drawing.Point(176, 152)
        Me.lblVis1j.Name = "lblVis1j"
        Me.lblVis1j.Size = New System.Drawing.Size(296, 16)
        Me.lblVis1j.TabIndex = 61
        Me.lblVis1j.Text = "xBatteriekapazität:"
        '
        'CBx1j
        '
        Me.CBx1j.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1j.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1j.Items.AddRange(New Object() {"xBatterie ", "xAkku"})
        Me.CBx1j.Location = New System.Drawing.Point(320, 112)
        Me.CBx1j.Name = "CBx1j"
        Me.CBx1j.Size = New System.Drawing.Size(104, 22)
        Me.CBx1j.TabIndex = 1
        '
        'PBar1j
        '
        Me.PBar1j.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.PBar1j.Location = New System.Drawing.Point(200, 168)
        Me.PBar1j.Name = "PBar1j"
        Me.PBar1j.Size = New System.Drawing.Size(248, 16)
        Me.PBar1j.Step = 200
        Me.PBar1j.TabIndex = 56
        '
        'lbl1jPower
        '
        Me.lbl1jPower.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jPower.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jPower.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jPower.Location = New System.Drawing.Point(176, 112)
        Me.lbl1jPower.Name = "lbl1jPower"
        Me.lbl1jPower.Size = New System.Drawing.Size(130, 18)
        Me.lbl1jPower.TabIndex = 55
        Me.lbl1jPower.Text = "xInterne Versorgung:"
        '
        'lbl1jTitle
        '
        Me.lbl1jTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jTitle.Location = New System.Drawing.Point(176, 8)
        Me.lbl1jTitle.Name = "lbl1jTitle"
        Me.lbl1jTitle.Size = New System.Drawing.Size(480, 24)
        Me.lbl1jTitle.TabIndex = 28
        Me.lbl1jTitle.Text = "xJ Power"
        '
        'lbl1j100
        '
        Me.lbl1j100.BackColor = System.Drawing.Color.Transparent
        Me.lbl1j100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1j100.ForeColor = System.Drawing.Color.Navy
        Me.lbl1j100.Location = New System.Drawing.Point(456, 168)
        Me.lbl1j100.Name = "lbl1j100"
        Me.lbl1j100.Size = New System.Drawing.Size(40, 16)
        Me.lbl1j100.TabIndex = 63
        Me.lbl1j100.Text = "100%"
        '
        'Panel1h
        '
        Me.Panel1h.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1h.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1h.Controls.Add(Me.Lbl1h_Title)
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
        'pnlOut
        '
        Me.pnlOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlOut.Controls.Add(Me.lblOutTitle)
        Me.pnlOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOut.Location = New System.Drawing.Point(0, 0)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(664, 345)
        Me.pnlOut.TabIndex = 44
        Me.pnlOut.Visible = False
        '
        'lblOutTitle
        '
        Me.lblOutTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblOutTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblOutTitle.Location = New System.Drawing.Point(168, 8)
        Me.lblOutTitle.Name = "lblOutTitle"
        Me.lblOutTitle.Size = New System.Drawing.Size(320, 20)
        Me.lblOutTitle.TabIndex = 33
        Me.lblOutTitle.Text = "xh Ausgänge"
        '
        'Panel1h0
        '
        Me.Panel1h0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1h0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1h0.Location = New System.Drawing.Point(0, 0)
        Me.Panel1h0.Name = "Panel1h0"
        Me.Panel1h0.Size = New System.Drawing.Size(664, 345)
        Me.Panel1h0.TabIndex = 45
        Me.Panel1h0.Visible = False
        '
        'pnlReserve3
        '
        Me.pnlReserve3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlReserve3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReserve3.Location = New System.Drawing.Point(0, 0)
        Me.pnlReserve3.Name = "pnlReserve3"
        Me.pnlReserve3.Size = New System.Drawing.Size(664, 345)
        Me.pnlReserve3.TabIndex = 46
        Me.pnlReserve3.Visible = False
        '
        'pnlFomula
        '
        Me.pnlFomula.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlFomula.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFomula.Controls.Add(Me.lblFormulaUnit)
        Me.pnlFomula.Controls.Add(Me.lblAlertLow)
        Me.pnlFomula.Controls.Add(Me.lblAlertHigh)
        Me.pnlFomula.Controls.Add(Me.lblAlertHyst)
        Me.pnlFomula.Controls.Add(Me.ckbAlertF)
        Me.pnlFomula.Controls.Add(Me.txtAlertHyst)
        Me.pnlFomula.Controls.Add(Me.txtAlertHigh)
        Me.pnlFomula.Controls.Add(Me.txtAlertLow)
        Me.pnlFomula.Controls.Add(Me.lblFormulaTitle)
        Me.pnlFomula.Controls.Add(Me.lblFormulaHelp)
        Me.pnlFomula.Controls.Add(Me.txtFormula)
        Me.pnlFomula.Controls.Add(Me.txtUnit)
        Me.pnlFomula.Controls.Add(Me.ckbFormulaEnable)
        Me.pnlFomula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFomula.Location = New System.Drawing.Point(0, 0)
        Me.pnlFomula.Name = "pnlFomula"
        Me.pnlFomula.Size = New System.Drawing.Size(664, 345)
        Me.pnlFomula.TabIndex = 47
        Me.pnlFomula.Visible = False
        '
        'lblFormulaUnit
        '
        Me.lblFormulaUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblFormulaUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaUnit.ForeColor = System.Drawing.Color.Navy
        Me.lblFormulaUnit.Location = New System.Drawing.Point(216, 224)
        Me.lblFormulaUnit.Name = "lblFormulaUnit"
        Me.lblFormulaUnit.Size = New System.Drawing.Size(72, 18)
        Me.lblFormulaUnit.TabIndex = 231
        Me.lblFormulaUnit.Text = "$Einheit:"
        Me.lblFormulaUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAlertLow
        '
        Me.lblAlertLow.BackColor = System.Drawing.Color.Transparent
        Me.lblAlertLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertLow.ForeColor = System.Drawing.Color.Navy
        Me.lblAlertLow.Location = New System.Drawing.Point(344, 256)
        Me.lblAlertLow.Name = "lblAlertLow"
        Me.lblAlertLow.Size = New System.Drawing.Size(72, 16)
        Me.lblAlertLow.TabIndex = 226
        Me.lblAlertLow.Text = "$Lo-Alarm"
        '
        'lblAlertHigh
        '
        Me.lblAlertHigh.BackColor = System.Drawing.Color.Transparent
        Me.lblAlertHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertHigh.ForeColor = System.Drawing.Color.Navy
        Me.lblAlertHigh.Location = New System.Drawing.Point(424, 256)
        Me.lblAlertHigh.Name = "lblAlertHigh"
        Me.lblAlertHigh.Size = New System.Drawing.Size(72, 16)
        Me.lblAlertHigh.TabIndex = 225
        Me.lblAlertHigh.Text = "$Hi-Alarm"
        '
        'lblAlertHyst
        '
        Me.lblAlertHyst.BackColor = System.Drawing.Color.Transparent
        Me.lblAlertHyst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertHyst.ForeColor = System.Drawing.Color.Navy
        Me.lblAlertHyst.Location = New System.Drawing.Point(504, 256)
        Me.lblAlertHyst.Name = "lblAlertHyst"
        Me.lblAlertHyst.Size = New System.Drawing.Size(80, 16)
        Me.lblAlertHyst.TabIndex = 224
        Me.lblAlertHyst.Text = "$Hysterese"
        '
        'ckbAlertF
        '
        Me.ckbAlertF.BackColor = System.Drawing.Color.Transparent
        Me.ckbAlertF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbAlertF.ForeColor = System.Drawing.Color.Navy
        Me.ckbAlertF.Location = New System.Drawing.Point(224, 272)
        Me.ckbAlertF.Name = "ckbAlertF"
        Me.ckbAlertF.Size = New System.Drawing.Size(112, 20)
        Me.ckbAlertF.TabIndex = 220
        Me.ckbAlertF.Text = "$Alarm"
        Me.ckbAlertF.UseVisualStyleBackColor = False
        '
        'txtAlertHyst
        '
        Me.txtAlertHyst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlertHyst.Location = New System.Drawing.Point(504, 272)
        Me.txtAlertHyst.MaxLength = 4
        Me.txtAlertHyst.Name = "txtAlertHyst"
        Me.txtAlertHyst.Size = New System.Drawing.Size(56, 22)
        Me.txtAlertHyst.TabIndex = 223
        Me.txtAlertHyst.Text = "0"
        '
        'txtAlertHigh
        '
        Me.txtAlertHigh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlertHigh.Location = New System.Drawing.Point(424, 272)
        Me.txtAlertHigh.MaxLength = 6
        Me.txtAlertHigh.Name = "txtAlertHigh"
        Me.txtAlertHigh.Size = New System.Drawing.Size(56, 22)
        Me.txtAlertHigh.TabIndex = 222
        Me.txtAlertHigh.Text = "0"
        '
        'txtAlertLow
        '
        Me.txtAlertLow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlertLow.Location = New System.Drawing.Point(344, 272)
        Me.txtAlertLow.MaxLength = 6
        Me.txtAlertLow.Name = "txtAlertLow"
        Me.txtAlertLow.Size = New System.Drawing.Size(56, 22)
        Me.txtAlertLow.TabIndex = 221
        Me.txtAlertLow.Text = "0"
        '
        'lblFormulaTitle
        '
        Me.lblFormulaTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblFormulaTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblFormulaTitle.Location = New System.Drawing.Point(176, 8)
        Me.lblFormulaTitle.Name = "lblFormulaTitle"
        Me.lblFormulaTitle.Size = New System.Drawing.Size(480, 24)
        Me.lblFormulaTitle.TabIndex = 29
        Me.lblFormulaTitle.Text = "$Formelinterpeter"
        '
        'lblFormulaHelp
        '
        Me.lblFormulaHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblFormulaHelp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaHelp.ForeColor = System.Drawing.Color.Navy
        Me.lblFormulaHelp.Location = New System.Drawing.Point(216, 80)
        Me.lblFormulaHelp.Name = "lblFormulaHelp"
        Me.lblFormulaHelp.Size = New System.Drawing.Size(408, 80)
        Me.lblFormulaHelp.TabIndex = 3
        Me.lblFormulaHelp.Text = "$Operatoren: + - * / ( )"
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(216, 168)
        Me.txtFormula.MaxLength = 100
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(408, 48)
        Me.txtFormula.TabIndex = 2
        Me.txtFormula.Text = "txtFormula"
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(296, 224)
        Me.txtUnit.MaxLength = 4
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(64, 20)
        Me.txtUnit.TabIndex = 1
        Me.txtUnit.Text = "txtUnit"
        '
        'ckbFormulaEnable
        '
        Me.ckbFormulaEnable.BackColor = System.Drawing.Color.Transparent
        Me.ckbFormulaEnable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbFormulaEnable.ForeColor = System.Drawing.Color.Navy
        Me.ckbFormulaEnable.Location = New System.Drawing.Point(192, 40)
        Me.ckbFormulaEnable.Name = "ckbFormulaEnable"
        Me.ckbFormulaEnable.Size = New System.Drawing.Size(336, 24)
        Me.ckbFormulaEnable.TabIndex = 0
        Me.ckbFormulaEnable.Text = "$Formelinterpreter verwenden"
        Me.ckbFormulaEnable.UseVisualStyleBackColor = False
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
        'frmFlex
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(664, 345)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PanelTrv)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.Panel1b)
        Me.Controls.Add(Me.Panel1j)
        Me.Controls.Add(Me.Panel1k)
        Me.Controls.Add(Me.pnlFomula)
        Me.Controls.Add(Me.pnlReserve3)
        Me.Controls.Add(Me.Panel1h)
        Me.Controls.Add(Me.Panel1d)
        Me.Controls.Add(Me.Panel1h0)
        Me.Controls.Add(Me.pnlOut)
        Me.Controls.Add(Me.Panel1g)
        Me.Controls.Add(Me.Panel1f)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(680, 400)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(680, 400)
        Me.Name = "frmFlex"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Flex Properties"
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrv.ResumeLayout(False)
        Me.Panel1b.ResumeLayout(False)
        Me.Panel1b.PerformLayout()
        Me.Panel1d.ResumeLayout(False)
        Me.Panel1f.ResumeLayout(False)
        Me.Panel1k.ResumeLayout(False)
        Me.Panel1j.ResumeLayout(False)
        Me.Panel1h.ResumeLayout(False)
        Me.Panel1g.ResumeLayout(False)
        Me.pnlOut.ResumeLayout(False)
        Me.pnlFomula.ResumeLayout(False)
        Me.pnlFomula.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
