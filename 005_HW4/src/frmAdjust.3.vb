Imports CSharpClasses
Imports HW4

Partial Public Class frmAdjust
	Inherits MyBaseForm

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjust))
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.lblInfoProg = New System.Windows.Forms.Label
        Me.PBaarWr = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem110 = New System.Windows.Forms.MenuItem
        Me.MenuItem111 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.MenuItem400 = New System.Windows.Forms.MenuItem
        Me.MenuItem430 = New System.Windows.Forms.MenuItem
        Me.MenuItem600 = New System.Windows.Forms.MenuItem
        Me.MenuItem610 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem650 = New System.Windows.Forms.MenuItem
        Me.PnlNavi = New System.Windows.Forms.Panel
        Me.lblDP_F3 = New System.Windows.Forms.Label
        Me.lblDP_F2 = New System.Windows.Forms.Label
        Me.lblDP_F1 = New System.Windows.Forms.Label
        Me.lblDP_F4 = New System.Windows.Forms.Label
        Me.lblDP_F7 = New System.Windows.Forms.Label
        Me.lblDP_F6 = New System.Windows.Forms.Label
        Me.lblDP_F5 = New System.Windows.Forms.Label
        Me.Lbl3MW2 = New System.Windows.Forms.Label
        Me.CkBx3 = New System.Windows.Forms.CheckBox
        Me.CkBx2 = New System.Windows.Forms.CheckBox
        Me.CkBx1 = New System.Windows.Forms.CheckBox
        Me.Lbl3MW1 = New System.Windows.Forms.Label
        Me.Lbl2MW1 = New System.Windows.Forms.Label
        Me.Lbl2MW2 = New System.Windows.Forms.Label
        Me.Lbl1MW2 = New System.Windows.Forms.Label
        Me.Lbl1MW1 = New System.Windows.Forms.Label
        Me.Lbl4MW2 = New System.Windows.Forms.Label
        Me.Lbl4MW1 = New System.Windows.Forms.Label
        Me.CkBx7 = New System.Windows.Forms.CheckBox
        Me.CkBx6 = New System.Windows.Forms.CheckBox
        Me.CkBx5 = New System.Windows.Forms.CheckBox
        Me.CkBx4 = New System.Windows.Forms.CheckBox
        Me.Lbl7MW2 = New System.Windows.Forms.Label
        Me.Lbl7MW1 = New System.Windows.Forms.Label
        Me.Lbl6MW2 = New System.Windows.Forms.Label
        Me.Lbl6MW1 = New System.Windows.Forms.Label
        Me.Lbl5MW2 = New System.Windows.Forms.Label
        Me.Lbl5MW1 = New System.Windows.Forms.Label
        Me.GroupBoxDP = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDp = New System.Windows.Forms.Label
        Me.RB_ICE = New System.Windows.Forms.RadioButton
        Me.RB_Water = New System.Windows.Forms.RadioButton
        Me.RBtGain_DP = New System.Windows.Forms.RadioButton
        Me.RBtOffset_DP = New System.Windows.Forms.RadioButton
        Me.LblUnitDP = New System.Windows.Forms.Label
        Me.TxtRefDp = New System.Windows.Forms.TextBox
        Me.LblRefDp = New System.Windows.Forms.Label
        Me.GroupBoxT = New System.Windows.Forms.GroupBox
        Me.RBGain_T = New System.Windows.Forms.RadioButton
        Me.RBOffset_T = New System.Windows.Forms.RadioButton
        Me.LblUnitT = New System.Windows.Forms.Label
        Me.TxtRefT = New System.Windows.Forms.TextBox
        Me.LblRefT = New System.Windows.Forms.Label
        Me.GroupBoxH = New System.Windows.Forms.GroupBox
        Me.RBGain_H = New System.Windows.Forms.RadioButton
        Me.RBOffset_H = New System.Windows.Forms.RadioButton
        Me.ChkRHS = New System.Windows.Forms.CheckBox
        Me.LblUnitH = New System.Windows.Forms.Label
        Me.TxtRefH = New System.Windows.Forms.TextBox
        Me.LblRefH = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CBxCalc_3 = New System.Windows.Forms.ComboBox
        Me.CBxPress_3 = New System.Windows.Forms.ComboBox
        Me.lblFCalc_3 = New System.Windows.Forms.Label
        Me.lblFPress_3 = New System.Windows.Forms.Label
        Me.TxBLH_3 = New System.Windows.Forms.TextBox
        Me.TxBLT_3 = New System.Windows.Forms.TextBox
        Me.TxBLC_3 = New System.Windows.Forms.TextBox
        Me.TxBHH_3 = New System.Windows.Forms.TextBox
        Me.TxBHT_3 = New System.Windows.Forms.TextBox
        Me.TxBHC_3 = New System.Windows.Forms.TextBox
        Me.TxBHyH_3 = New System.Windows.Forms.TextBox
        Me.GrpBF1 = New System.Windows.Forms.GroupBox
        Me.TxFName_1 = New System.Windows.Forms.TextBox
        Me.lblFName_1 = New System.Windows.Forms.Label
        Me.lblFConst_1 = New System.Windows.Forms.Label
        Me.LblLo_1 = New System.Windows.Forms.Label
        Me.lbl_Hi_1 = New System.Windows.Forms.Label
        Me.lblHy_1 = New System.Windows.Forms.Label
        Me.CBxC_1 = New System.Windows.Forms.CheckBox
        Me.CBxT_1 = New System.Windows.Forms.CheckBox
        Me.CBxH_1 = New System.Windows.Forms.CheckBox
        Me.TxBHyC_1 = New System.Windows.Forms.TextBox
        Me.TxBHyT_1 = New System.Windows.Forms.TextBox
        Me.TxBHyH_1 = New System.Windows.Forms.TextBox
        Me.TxBHC_1 = New System.Windows.Forms.TextBox
        Me.TxBHT_1 = New System.Windows.Forms.TextBox
        Me.TxBHH_1 = New System.Windows.Forms.TextBox
        Me.TxBLC_1 = New System.Windows.Forms.TextBox
        Me.TxBLT_1 = New System.Windows.Forms.TextBox
        Me.TxBLH_1 = New System.Windows.Forms.TextBox
        Me.lblFPress_1 = New System.Windows.Forms.Label
        Me.lblFCalc_1 = New System.Windows.Forms.Label
        Me.CBxPress_1 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.TxBKonst_1 = New System.Windows.Forms.TextBox
        Me.lblFjus_1_Answere = New System.Windows.Forms.Label
        Me.lblFjus_1 = New System.Windows.Forms.Label
        Me.lblFSnr_1_Answere = New System.Windows.Forms.Label
        Me.lblFSnr_1 = New System.Windows.Forms.Label
        Me.lblFtype_1_Answere = New System.Windows.Forms.Label
        Me.lblFtype_1 = New System.Windows.Forms.Label
        Me.lblFtype_3 = New System.Windows.Forms.Label
        Me.lblFtype_3_Answere = New System.Windows.Forms.Label
        Me.lblFSnr_3_Answere = New System.Windows.Forms.Label
        Me.lblFtype_2_Answere = New System.Windows.Forms.Label
        Me.lblFSnr_2 = New System.Windows.Forms.Label
        Me.TxBLT_2 = New System.Windows.Forms.TextBox
        Me.lblFtype_2 = New System.Windows.Forms.Label
        Me.TxBLH_2 = New System.Windows.Forms.TextBox
        Me.lblFSnr_2_Answere = New System.Windows.Forms.Label
        Me.TxBHH_2 = New System.Windows.Forms.TextBox
        Me.CBxCalc_2 = New System.Windows.Forms.ComboBox
        Me.CBxPress_2 = New System.Windows.Forms.ComboBox
        Me.CBxC_2 = New System.Windows.Forms.CheckBox
        Me.lblFPress_2 = New System.Windows.Forms.Label
        Me.TxBHyH_2 = New System.Windows.Forms.TextBox
        Me.TxBHyC_2 = New System.Windows.Forms.TextBox
        Me.TxBHT_2 = New System.Windows.Forms.TextBox
        Me.LblLo_2 = New System.Windows.Forms.Label
        Me.lblFCalc_2 = New System.Windows.Forms.Label
        Me.lblFName_2 = New System.Windows.Forms.Label
        Me.lblHy_2 = New System.Windows.Forms.Label
        Me.TxBLC_2 = New System.Windows.Forms.TextBox
        Me.lblFjus_2_Answere = New System.Windows.Forms.Label
        Me.TxBKonst_2 = New System.Windows.Forms.TextBox
        Me.TxBHC_2 = New System.Windows.Forms.TextBox
        Me.CBxT_2 = New System.Windows.Forms.CheckBox
        Me.lblFjus_2 = New System.Windows.Forms.Label
        Me.GrpBF2 = New System.Windows.Forms.GroupBox
        Me.TxFName_2 = New System.Windows.Forms.TextBox
        Me.lblFConst_2 = New System.Windows.Forms.Label
        Me.lbl_Hi_2 = New System.Windows.Forms.Label
        Me.CBxH_2 = New System.Windows.Forms.CheckBox
        Me.TxBHyT_2 = New System.Windows.Forms.TextBox
        Me.TxFName_3 = New System.Windows.Forms.TextBox
        Me.LblLo_3 = New System.Windows.Forms.Label
        Me.lbl_Hi_3 = New System.Windows.Forms.Label
        Me.lblHy_3 = New System.Windows.Forms.Label
        Me.CBxC_3 = New System.Windows.Forms.CheckBox
        Me.CBxT_3 = New System.Windows.Forms.CheckBox
        Me.CBxH_3 = New System.Windows.Forms.CheckBox
        Me.lblFName_3 = New System.Windows.Forms.Label
        Me.TxBHyT_3 = New System.Windows.Forms.TextBox
        Me.lblFConst_3 = New System.Windows.Forms.Label
        Me.GrpBF3 = New System.Windows.Forms.GroupBox
        Me.TxBHyC_3 = New System.Windows.Forms.TextBox
        Me.TxBKonst_3 = New System.Windows.Forms.TextBox
        Me.lblFjus_3_Answere = New System.Windows.Forms.Label
        Me.lblFjus_3 = New System.Windows.Forms.Label
        Me.lblFSnr_3 = New System.Windows.Forms.Label
        Me.Panel1h = New System.Windows.Forms.Panel
        Me.Lbl1h_Title = New System.Windows.Forms.Label
        Me.TrvProg = New System.Windows.Forms.TreeView
        Me.PnlMw = New System.Windows.Forms.Panel
        Me.SplitterY = New System.Windows.Forms.Splitter
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlNavi.SuspendLayout()
        Me.GroupBoxDP.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxT.SuspendLayout()
        Me.GroupBoxH.SuspendLayout()
        Me.GrpBF1.SuspendLayout()
        Me.GrpBF2.SuspendLayout()
        Me.GrpBF3.SuspendLayout()
        Me.Panel1h.SuspendLayout()
        Me.PnlMw.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.lblInfoProg)
        Me.PanelButton.Controls.Add(Me.PBaarWr)
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        Me.PanelButton.Controls.Add(Me.BtnCancel)
        Me.PanelButton.Controls.Add(Me.BtnOK)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 313)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(664, 56)
        Me.PanelButton.TabIndex = 4
        '
        'lblInfoProg
        '
        Me.lblInfoProg.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoProg.Location = New System.Drawing.Point(0, 16)
        Me.lblInfoProg.Name = "lblInfoProg"
        Me.lblInfoProg.Size = New System.Drawing.Size(432, 24)
        Me.lblInfoProg.TabIndex = 16
        Me.lblInfoProg.Text = "xProgrammierung erfolgreich"
        Me.lblInfoProg.Visible = False
        '
        'PBaarWr
        '
        Me.PBaarWr.Location = New System.Drawing.Point(-8, 5)
        Me.PBaarWr.Maximum = 20
        Me.PBaarWr.Name = "PBaarWr"
        Me.PBaarWr.Size = New System.Drawing.Size(688, 8)
        Me.PBaarWr.TabIndex = 15
        Me.PBaarWr.Visible = False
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
        Me.StatusBar1.Text = "xHygroLog NT1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 1000
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(552, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "BtnCancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(448, 16)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 24)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "BtnOK"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.MenuItem400, Me.MenuItem600})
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
        'MenuItem400
        '
        Me.MenuItem400.Index = 1
        Me.MenuItem400.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem430})
        Me.MenuItem400.Text = "xExtras"
        '
        'MenuItem430
        '
        Me.MenuItem430.Index = 0
        Me.MenuItem430.Text = "xOption"
        '
        'MenuItem600
        '
        Me.MenuItem600.Index = 2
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
        'PnlNavi
        '
        Me.PnlNavi.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PnlNavi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlNavi.Controls.Add(Me.lblDP_F3)
        Me.PnlNavi.Controls.Add(Me.lblDP_F2)
        Me.PnlNavi.Controls.Add(Me.lblDP_F1)
        Me.PnlNavi.Controls.Add(Me.lblDP_F4)
        Me.PnlNavi.Controls.Add(Me.lblDP_F7)
        Me.PnlNavi.Controls.Add(Me.lblDP_F6)
        Me.PnlNavi.Controls.Add(Me.lblDP_F5)
        Me.PnlNavi.Controls.Add(Me.Lbl3MW2)
        Me.PnlNavi.Controls.Add(Me.CkBx3)
        Me.PnlNavi.Controls.Add(Me.CkBx2)
        Me.PnlNavi.Controls.Add(Me.CkBx1)
        Me.PnlNavi.Controls.Add(Me.Lbl3MW1)
        Me.PnlNavi.Controls.Add(Me.Lbl2MW1)
        Me.PnlNavi.Controls.Add(Me.Lbl2MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl1MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl1MW1)
        Me.PnlNavi.Controls.Add(Me.Lbl4MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl4MW1)
        Me.PnlNavi.Controls.Add(Me.CkBx7)
        Me.PnlNavi.Controls.Add(Me.CkBx6)
        Me.PnlNavi.Controls.Add(Me.CkBx5)
        Me.PnlNavi.Controls.Add(Me.CkBx4)
        Me.PnlNavi.Controls.Add(Me.Lbl7MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl7MW1)
        Me.PnlNavi.Controls.Add(Me.Lbl6MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl6MW1)
        Me.PnlNavi.Controls.Add(Me.Lbl5MW2)
        Me.PnlNavi.Controls.Add(Me.Lbl5MW1)
        Me.PnlNavi.Controls.Add(Me.GroupBoxDP)
        Me.PnlNavi.Controls.Add(Me.GroupBoxT)
        Me.PnlNavi.Controls.Add(Me.GroupBoxH)
        Me.PnlNavi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlNavi.Location = New System.Drawing.Point(0, 0)
        Me.PnlNavi.Name = "PnlNavi"
        Me.PnlNavi.Size = New System.Drawing.Size(664, 313)
        Me.PnlNavi.TabIndex = 6
        '
        'lblDP_F3
        '
        Me.lblDP_F3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F3.Location = New System.Drawing.Point(389, 168)
        Me.lblDP_F3.Name = "lblDP_F3"
        Me.lblDP_F3.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F3.TabIndex = 49
        Me.lblDP_F3.Text = "X"
        Me.lblDP_F3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F3.Visible = False
        '
        'lblDP_F2
        '
        Me.lblDP_F2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F2.Location = New System.Drawing.Point(389, 144)
        Me.lblDP_F2.Name = "lblDP_F2"
        Me.lblDP_F2.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F2.TabIndex = 48
        Me.lblDP_F2.Text = "X"
        Me.lblDP_F2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F2.Visible = False
        '
        'lblDP_F1
        '
        Me.lblDP_F1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F1.Location = New System.Drawing.Point(389, 120)
        Me.lblDP_F1.Name = "lblDP_F1"
        Me.lblDP_F1.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F1.TabIndex = 47
        Me.lblDP_F1.Text = "dp_xxx.xx%rh"
        Me.lblDP_F1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F1.Visible = False
        '
        'lblDP_F4
        '
        Me.lblDP_F4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F4.Location = New System.Drawing.Point(389, 192)
        Me.lblDP_F4.Name = "lblDP_F4"
        Me.lblDP_F4.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F4.TabIndex = 50
        Me.lblDP_F4.Text = "x"
        Me.lblDP_F4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F4.Visible = False
        '
        'lblDP_F7
        '
        Me.lblDP_F7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F7.Location = New System.Drawing.Point(389, 264)
        Me.lblDP_F7.Name = "lblDP_F7"
        Me.lblDP_F7.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F7.TabIndex = 53
        Me.lblDP_F7.Text = "x"
        Me.lblDP_F7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F7.Visible = False
        '
        'lblDP_F6
        '
        Me.lblDP_F6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F6.Location = New System.Drawing.Point(389, 240)
        Me.lblDP_F6.Name = "lblDP_F6"
        Me.lblDP_F6.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F6.TabIndex = 52
        Me.lblDP_F6.Text = "x"
        Me.lblDP_F6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F6.Visible = False
        '
        'lblDP_F5
        '
        Me.lblDP_F5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDP_F5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_F5.Location = New System.Drawing.Point(389, 216)
        Me.lblDP_F5.Name = "lblDP_F5"
        Me.lblDP_F5.Size = New System.Drawing.Size(85, 16)
        Me.lblDP_F5.TabIndex = 51
        Me.lblDP_F5.Text = "x"
        Me.lblDP_F5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDP_F5.Visible = False
        '
        'Lbl3MW2
        '
        Me.Lbl3MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl3MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl3MW2.Location = New System.Drawing.Point(571, 168)
        Me.Lbl3MW2.Name = "Lbl3MW2"
        Me.Lbl3MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl3MW2.TabIndex = 8
        Me.Lbl3MW2.Text = "X"
        Me.Lbl3MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CkBx3
        '
        Me.CkBx3.BackColor = System.Drawing.Color.White
        Me.CkBx3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx3.Location = New System.Drawing.Point(168, 168)
        Me.CkBx3.Name = "CkBx3"
        Me.CkBx3.Size = New System.Drawing.Size(220, 16)
        Me.CkBx3.TabIndex = 2
        Me.CkBx3.Text = "F3"
        Me.CkBx3.UseVisualStyleBackColor = False
        '
        'CkBx2
        '
        Me.CkBx2.BackColor = System.Drawing.Color.White
        Me.CkBx2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx2.Location = New System.Drawing.Point(168, 144)
        Me.CkBx2.Name = "CkBx2"
        Me.CkBx2.Size = New System.Drawing.Size(220, 16)
        Me.CkBx2.TabIndex = 1
        Me.CkBx2.Text = "MMMMMMMMMMMM / 12345678"
        Me.CkBx2.UseVisualStyleBackColor = False
        '
        'CkBx1
        '
        Me.CkBx1.BackColor = System.Drawing.Color.White
        Me.CkBx1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx1.Location = New System.Drawing.Point(168, 120)
        Me.CkBx1.Name = "CkBx1"
        Me.CkBx1.Size = New System.Drawing.Size(220, 16)
        Me.CkBx1.TabIndex = 0
        Me.CkBx1.Text = "xFühler1 : V1.1 / 001123460"
        Me.CkBx1.UseVisualStyleBackColor = False
        '
        'Lbl3MW1
        '
        Me.Lbl3MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl3MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl3MW1.Location = New System.Drawing.Point(480, 168)
        Me.Lbl3MW1.Name = "Lbl3MW1"
        Me.Lbl3MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl3MW1.TabIndex = 7
        Me.Lbl3MW1.Text = "X"
        Me.Lbl3MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl2MW1
        '
        Me.Lbl2MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl2MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl2MW1.Location = New System.Drawing.Point(480, 144)
        Me.Lbl2MW1.Name = "Lbl2MW1"
        Me.Lbl2MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl2MW1.TabIndex = 5
        Me.Lbl2MW1.Text = "X"
        Me.Lbl2MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl2MW2
        '
        Me.Lbl2MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl2MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl2MW2.Location = New System.Drawing.Point(571, 144)
        Me.Lbl2MW2.Name = "Lbl2MW2"
        Me.Lbl2MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl2MW2.TabIndex = 6
        Me.Lbl2MW2.Text = "X"
        Me.Lbl2MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl1MW2
        '
        Me.Lbl1MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl1MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1MW2.Location = New System.Drawing.Point(571, 120)
        Me.Lbl1MW2.Name = "Lbl1MW2"
        Me.Lbl1MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl1MW2.TabIndex = 4
        Me.Lbl1MW2.Text = "X"
        Me.Lbl1MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl1MW1
        '
        Me.Lbl1MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl1MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1MW1.Location = New System.Drawing.Point(480, 120)
        Me.Lbl1MW1.Name = "Lbl1MW1"
        Me.Lbl1MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl1MW1.TabIndex = 3
        Me.Lbl1MW1.Text = "X"
        Me.Lbl1MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl4MW2
        '
        Me.Lbl4MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl4MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl4MW2.Location = New System.Drawing.Point(571, 192)
        Me.Lbl4MW2.Name = "Lbl4MW2"
        Me.Lbl4MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl4MW2.TabIndex = 10
        Me.Lbl4MW2.Text = "x"
        Me.Lbl4MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl4MW1
        '
        Me.Lbl4MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl4MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl4MW1.Location = New System.Drawing.Point(480, 192)
        Me.Lbl4MW1.Name = "Lbl4MW1"
        Me.Lbl4MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl4MW1.TabIndex = 9
        Me.Lbl4MW1.Text = "x"
        Me.Lbl4MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CkBx7
        '
        Me.CkBx7.BackColor = System.Drawing.Color.White
        Me.CkBx7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx7.Location = New System.Drawing.Point(168, 264)
        Me.CkBx7.Name = "CkBx7"
        Me.CkBx7.Size = New System.Drawing.Size(220, 16)
        Me.CkBx7.TabIndex = 3
        Me.CkBx7.Text = "F7"
        Me.CkBx7.UseVisualStyleBackColor = False
        '
        'CkBx6
        '
        Me.CkBx6.BackColor = System.Drawing.Color.White
        Me.CkBx6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx6.Location = New System.Drawing.Point(168, 240)
        Me.CkBx6.Name = "CkBx6"
        Me.CkBx6.Size = New System.Drawing.Size(220, 16)
        Me.CkBx6.TabIndex = 2
        Me.CkBx6.Text = "F6"
        Me.CkBx6.UseVisualStyleBackColor = False
        '
        'CkBx5
        '
        Me.CkBx5.BackColor = System.Drawing.Color.White
        Me.CkBx5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx5.Location = New System.Drawing.Point(168, 216)
        Me.CkBx5.Name = "CkBx5"
        Me.CkBx5.Size = New System.Drawing.Size(220, 16)
        Me.CkBx5.TabIndex = 1
        Me.CkBx5.Text = "F5"
        Me.CkBx5.UseVisualStyleBackColor = False
        '
        'CkBx4
        '
        Me.CkBx4.BackColor = System.Drawing.Color.White
        Me.CkBx4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkBx4.Location = New System.Drawing.Point(168, 192)
        Me.CkBx4.Name = "CkBx4"
        Me.CkBx4.Size = New System.Drawing.Size(220, 16)
        Me.CkBx4.TabIndex = 0
        Me.CkBx4.Text = "F4"
        Me.CkBx4.UseVisualStyleBackColor = False
        '
        'Lbl7MW2
        '
        Me.Lbl7MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl7MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl7MW2.Location = New System.Drawing.Point(571, 264)
        Me.Lbl7MW2.Name = "Lbl7MW2"
        Me.Lbl7MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl7MW2.TabIndex = 16
        Me.Lbl7MW2.Text = "x"
        Me.Lbl7MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl7MW1
        '
        Me.Lbl7MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl7MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl7MW1.Location = New System.Drawing.Point(480, 264)
        Me.Lbl7MW1.Name = "Lbl7MW1"
        Me.Lbl7MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl7MW1.TabIndex = 15
        Me.Lbl7MW1.Text = "x"
        Me.Lbl7MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl6MW2
        '
        Me.Lbl6MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl6MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl6MW2.Location = New System.Drawing.Point(571, 240)
        Me.Lbl6MW2.Name = "Lbl6MW2"
        Me.Lbl6MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl6MW2.TabIndex = 14
        Me.Lbl6MW2.Text = "x"
        Me.Lbl6MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl6MW1
        '
        Me.Lbl6MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl6MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl6MW1.Location = New System.Drawing.Point(480, 240)
        Me.Lbl6MW1.Name = "Lbl6MW1"
        Me.Lbl6MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl6MW1.TabIndex = 13
        Me.Lbl6MW1.Text = "x"
        Me.Lbl6MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl5MW2
        '
        Me.Lbl5MW2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl5MW2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl5MW2.Location = New System.Drawing.Point(571, 216)
        Me.Lbl5MW2.Name = "Lbl5MW2"
        Me.Lbl5MW2.Size = New System.Drawing.Size(85, 16)
        Me.Lbl5MW2.TabIndex = 12
        Me.Lbl5MW2.Text = "x"
        Me.Lbl5MW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl5MW1
        '
        Me.Lbl5MW1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl5MW1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl5MW1.Location = New System.Drawing.Point(480, 216)
        Me.Lbl5MW1.Name = "Lbl5MW1"
        Me.Lbl5MW1.Size = New System.Drawing.Size(85, 16)
        Me.Lbl5MW1.TabIndex = 11
        Me.Lbl5MW1.Text = "x"
        Me.Lbl5MW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxDP
        '
        Me.GroupBoxDP.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxDP.Controls.Add(Me.Panel1)
        Me.GroupBoxDP.Controls.Add(Me.RBtGain_DP)
        Me.GroupBoxDP.Controls.Add(Me.RBtOffset_DP)
        Me.GroupBoxDP.Controls.Add(Me.LblUnitDP)
        Me.GroupBoxDP.Controls.Add(Me.TxtRefDp)
        Me.GroupBoxDP.Controls.Add(Me.LblRefDp)
        Me.GroupBoxDP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDP.Location = New System.Drawing.Point(160, 16)
        Me.GroupBoxDP.Name = "GroupBoxDP"
        Me.GroupBoxDP.Size = New System.Drawing.Size(496, 90)
        Me.GroupBoxDP.TabIndex = 46
        Me.GroupBoxDP.TabStop = False
        Me.GroupBoxDP.Text = "x"
        Me.GroupBoxDP.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDp)
        Me.Panel1.Controls.Add(Me.RB_ICE)
        Me.Panel1.Controls.Add(Me.RB_Water)
        Me.Panel1.Location = New System.Drawing.Point(200, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 28)
        Me.Panel1.TabIndex = 56
        '
        'lblDp
        '
        Me.lblDp.BackColor = System.Drawing.Color.White
        Me.lblDp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDp.Location = New System.Drawing.Point(6, 5)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Size = New System.Drawing.Size(135, 18)
        Me.lblDp.TabIndex = 2
        Me.lblDp.Text = "$Berechnungsgrundlage"
        Me.lblDp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RB_ICE
        '
        Me.RB_ICE.BackColor = System.Drawing.Color.White
        Me.RB_ICE.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_ICE.Location = New System.Drawing.Point(222, 5)
        Me.RB_ICE.Name = "RB_ICE"
        Me.RB_ICE.Size = New System.Drawing.Size(63, 18)
        Me.RB_ICE.TabIndex = 1
        Me.RB_ICE.TabStop = True
        Me.RB_ICE.Text = "XXXXXX"
        Me.RB_ICE.UseVisualStyleBackColor = False
        '
        'RB_Water
        '
        Me.RB_Water.AutoSize = True
        Me.RB_Water.BackColor = System.Drawing.Color.White
        Me.RB_Water.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Water.Location = New System.Drawing.Point(149, 5)
        Me.RB_Water.Name = "RB_Water"
        Me.RB_Water.Size = New System.Drawing.Size(67, 18)
        Me.RB_Water.TabIndex = 0
        Me.RB_Water.TabStop = True
        Me.RB_Water.Text = "XXXXXX"
        Me.RB_Water.UseVisualStyleBackColor = False
        '
        'RBtGain_DP
        '
        Me.RBtGain_DP.BackColor = System.Drawing.Color.White
        Me.RBtGain_DP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtGain_DP.Location = New System.Drawing.Point(8, 39)
        Me.RBtGain_DP.Name = "RBtGain_DP"
        Me.RBtGain_DP.Size = New System.Drawing.Size(480, 18)
        Me.RBtGain_DP.TabIndex = 55
        Me.RBtGain_DP.TabStop = True
        Me.RBtGain_DP.Text = "RBtGain_DP"
        Me.RBtGain_DP.UseVisualStyleBackColor = False
        '
        'RBtOffset_DP
        '
        Me.RBtOffset_DP.BackColor = System.Drawing.Color.White
        Me.RBtOffset_DP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtOffset_DP.Location = New System.Drawing.Point(8, 16)
        Me.RBtOffset_DP.Name = "RBtOffset_DP"
        Me.RBtOffset_DP.Size = New System.Drawing.Size(480, 18)
        Me.RBtOffset_DP.TabIndex = 54
        Me.RBtOffset_DP.TabStop = True
        Me.RBtOffset_DP.Text = "RBtOffset_DP"
        Me.RBtOffset_DP.UseVisualStyleBackColor = False
        '
        'LblUnitDP
        '
        Me.LblUnitDP.BackColor = System.Drawing.Color.White
        Me.LblUnitDP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitDP.Location = New System.Drawing.Point(160, 64)
        Me.LblUnitDP.Name = "LblUnitDP"
        Me.LblUnitDP.Size = New System.Drawing.Size(40, 18)
        Me.LblUnitDP.TabIndex = 3
        Me.LblUnitDP.Text = "x[...]"
        Me.LblUnitDP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRefDp
        '
        Me.TxtRefDp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRefDp.Location = New System.Drawing.Point(104, 62)
        Me.TxtRefDp.MaxLength = 6
        Me.TxtRefDp.Name = "TxtRefDp"
        Me.TxtRefDp.Size = New System.Drawing.Size(48, 22)
        Me.TxtRefDp.TabIndex = 2
        Me.TxtRefDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblRefDp
        '
        Me.LblRefDp.BackColor = System.Drawing.Color.White
        Me.LblRefDp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefDp.Location = New System.Drawing.Point(8, 64)
        Me.LblRefDp.Name = "LblRefDp"
        Me.LblRefDp.Size = New System.Drawing.Size(90, 18)
        Me.LblRefDp.TabIndex = 1
        Me.LblRefDp.Text = "xReferenz"
        Me.LblRefDp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxT
        '
        Me.GroupBoxT.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxT.Controls.Add(Me.RBGain_T)
        Me.GroupBoxT.Controls.Add(Me.RBOffset_T)
        Me.GroupBoxT.Controls.Add(Me.LblUnitT)
        Me.GroupBoxT.Controls.Add(Me.TxtRefT)
        Me.GroupBoxT.Controls.Add(Me.LblRefT)
        Me.GroupBoxT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxT.Location = New System.Drawing.Point(160, 16)
        Me.GroupBoxT.Name = "GroupBoxT"
        Me.GroupBoxT.Size = New System.Drawing.Size(496, 90)
        Me.GroupBoxT.TabIndex = 45
        Me.GroupBoxT.TabStop = False
        Me.GroupBoxT.Text = "x"
        Me.GroupBoxT.Visible = False
        '
        'RBGain_T
        '
        Me.RBGain_T.BackColor = System.Drawing.Color.White
        Me.RBGain_T.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBGain_T.Location = New System.Drawing.Point(8, 39)
        Me.RBGain_T.Name = "RBGain_T"
        Me.RBGain_T.Size = New System.Drawing.Size(480, 18)
        Me.RBGain_T.TabIndex = 59
        Me.RBGain_T.TabStop = True
        Me.RBGain_T.Text = "RBGain_T"
        Me.RBGain_T.UseVisualStyleBackColor = False
        '
        'RBOffset_T
        '
        Me.RBOffset_T.BackColor = System.Drawing.Color.White
        Me.RBOffset_T.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBOffset_T.Location = New System.Drawing.Point(8, 16)
        Me.RBOffset_T.Name = "RBOffset_T"
        Me.RBOffset_T.Size = New System.Drawing.Size(480, 18)
        Me.RBOffset_T.TabIndex = 58
        Me.RBOffset_T.TabStop = True
        Me.RBOffset_T.Text = "RBOffsert_T"
        Me.RBOffset_T.UseVisualStyleBackColor = False
        '
        'LblUnitT
        '
        Me.LblUnitT.BackColor = System.Drawing.Color.White
        Me.LblUnitT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitT.Location = New System.Drawing.Point(160, 64)
        Me.LblUnitT.Name = "LblUnitT"
        Me.LblUnitT.Size = New System.Drawing.Size(40, 18)
        Me.LblUnitT.TabIndex = 3
        Me.LblUnitT.Text = "x[...]"
        Me.LblUnitT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRefT
        '
        Me.TxtRefT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRefT.Location = New System.Drawing.Point(104, 62)
        Me.TxtRefT.MaxLength = 6
        Me.TxtRefT.Name = "TxtRefT"
        Me.TxtRefT.Size = New System.Drawing.Size(48, 22)
        Me.TxtRefT.TabIndex = 2
        Me.TxtRefT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblRefT
        '
        Me.LblRefT.BackColor = System.Drawing.Color.White
        Me.LblRefT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefT.Location = New System.Drawing.Point(8, 64)
        Me.LblRefT.Name = "LblRefT"
        Me.LblRefT.Size = New System.Drawing.Size(90, 18)
        Me.LblRefT.TabIndex = 1
        Me.LblRefT.Text = "xReferenz"
        Me.LblRefT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxH
        '
        Me.GroupBoxH.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxH.Controls.Add(Me.RBGain_H)
        Me.GroupBoxH.Controls.Add(Me.RBOffset_H)
        Me.GroupBoxH.Controls.Add(Me.ChkRHS)
        Me.GroupBoxH.Controls.Add(Me.LblUnitH)
        Me.GroupBoxH.Controls.Add(Me.TxtRefH)
        Me.GroupBoxH.Controls.Add(Me.LblRefH)
        Me.GroupBoxH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxH.Location = New System.Drawing.Point(160, 16)
        Me.GroupBoxH.Name = "GroupBoxH"
        Me.GroupBoxH.Size = New System.Drawing.Size(496, 90)
        Me.GroupBoxH.TabIndex = 44
        Me.GroupBoxH.TabStop = False
        Me.GroupBoxH.Text = "x"
        Me.GroupBoxH.Visible = False
        '
        'RBGain_H
        '
        Me.RBGain_H.BackColor = System.Drawing.Color.White
        Me.RBGain_H.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBGain_H.Location = New System.Drawing.Point(8, 39)
        Me.RBGain_H.Name = "RBGain_H"
        Me.RBGain_H.Size = New System.Drawing.Size(480, 18)
        Me.RBGain_H.TabIndex = 57
        Me.RBGain_H.TabStop = True
        Me.RBGain_H.Text = "RBGain_H"
        Me.RBGain_H.UseVisualStyleBackColor = False
        '
        'RBOffset_H
        '
        Me.RBOffset_H.BackColor = System.Drawing.Color.White
        Me.RBOffset_H.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBOffset_H.Location = New System.Drawing.Point(8, 16)
        Me.RBOffset_H.Name = "RBOffset_H"
        Me.RBOffset_H.Size = New System.Drawing.Size(480, 18)
        Me.RBOffset_H.TabIndex = 56
        Me.RBOffset_H.TabStop = True
        Me.RBOffset_H.Text = "RBOffset_H"
        Me.RBOffset_H.UseVisualStyleBackColor = False
        '
        'ChkRHS
        '
        Me.ChkRHS.BackColor = System.Drawing.Color.White
        Me.ChkRHS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkRHS.Location = New System.Drawing.Point(328, 64)
        Me.ChkRHS.Name = "ChkRHS"
        Me.ChkRHS.Size = New System.Drawing.Size(160, 18)
        Me.ChkRHS.TabIndex = 4
        Me.ChkRHS.Text = "xRHS"
        Me.ChkRHS.UseVisualStyleBackColor = False
        '
        'LblUnitH
        '
        Me.LblUnitH.BackColor = System.Drawing.Color.White
        Me.LblUnitH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitH.Location = New System.Drawing.Point(160, 64)
        Me.LblUnitH.Name = "LblUnitH"
        Me.LblUnitH.Size = New System.Drawing.Size(40, 18)
        Me.LblUnitH.TabIndex = 3
        Me.LblUnitH.Text = "x[...]"
        Me.LblUnitH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtRefH
        '
        Me.TxtRefH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRefH.Location = New System.Drawing.Point(104, 62)
        Me.TxtRefH.MaxLength = 6
        Me.TxtRefH.Name = "TxtRefH"
        Me.TxtRefH.Size = New System.Drawing.Size(48, 22)
        Me.TxtRefH.TabIndex = 2
        Me.TxtRefH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblRefH
        '
        Me.LblRefH.BackColor = System.Drawing.Color.White
        Me.LblRefH.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRefH.Location = New System.Drawing.Point(8, 64)
        Me.LblRefH.Name = "LblRefH"
        Me.LblRefH.Size = New System.Drawing.Size(90, 18)
        Me.LblRefH.TabIndex = 1
        Me.LblRefH.Text = "xReferenz"
        Me.LblRefH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "xKonfigurationsdateien|*.dat;*.sys|xAlle Dateien|*.*"
        Me.OpenFileDialog1.Title = "xKonfigurationsdatei laden"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "dat"
        Me.SaveFileDialog1.Filter = "xKonfigurationsdateien|*.dat|xAlle Dateien|*.*"
        Me.SaveFileDialog1.Title = "xKonfiguration speichern"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'CBxCalc_3
        '
        Me.CBxCalc_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxCalc_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxCalc_3.ItemHeight = 16
        Me.CBxCalc_3.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.CBxCalc_3.Location = New System.Drawing.Point(152, 88)
        Me.CBxCalc_3.Name = "CBxCalc_3"
        Me.CBxCalc_3.Size = New System.Drawing.Size(232, 24)
        Me.CBxCalc_3.TabIndex = 1
        '
        'CBxPress_3
        '
        Me.CBxPress_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxPress_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_3.ItemHeight = 16
        Me.CBxPress_3.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_3.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_3.Name = "CBxPress_3"
        Me.CBxPress_3.Size = New System.Drawing.Size(232, 24)
        Me.CBxPress_3.TabIndex = 2
        '
        'lblFCalc_3
        '
        Me.lblFCalc_3.BackColor = System.Drawing.Color.Transparent
        Me.lblFCalc_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCalc_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFCalc_3.Location = New System.Drawing.Point(16, 88)
        Me.lblFCalc_3.Name = "lblFCalc_3"
        Me.lblFCalc_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFCalc_3.TabIndex = 85
        Me.lblFCalc_3.Text = "xBerechnung"
        '
        'lblFPress_3
        '
        Me.lblFPress_3.BackColor = System.Drawing.Color.Transparent
        Me.lblFPress_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPress_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFPress_3.Location = New System.Drawing.Point(16, 112)
        Me.lblFPress_3.Name = "lblFPress_3"
        Me.lblFPress_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFPress_3.TabIndex = 86
        Me.lblFPress_3.Text = "xDruck"
        '
        'TxBLH_3
        '
        Me.TxBLH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLH_3.Location = New System.Drawing.Point(152, 176)
        Me.TxBLH_3.MaxLength = 6
        Me.TxBLH_3.Name = "TxBLH_3"
        Me.TxBLH_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBLH_3.TabIndex = 5
        '
        'TxBLT_3
        '
        Me.TxBLT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLT_3.Location = New System.Drawing.Point(152, 200)
        Me.TxBLT_3.MaxLength = 6
        Me.TxBLT_3.Name = "TxBLT_3"
        Me.TxBLT_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBLT_3.TabIndex = 9
        '
        'TxBLC_3
        '
        Me.TxBLC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLC_3.Location = New System.Drawing.Point(152, 224)
        Me.TxBLC_3.MaxLength = 6
        Me.TxBLC_3.Name = "TxBLC_3"
        Me.TxBLC_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBLC_3.TabIndex = 13
        '
        'TxBHH_3
        '
        Me.TxBHH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHH_3.Location = New System.Drawing.Point(232, 176)
        Me.TxBHH_3.MaxLength = 6
        Me.TxBHH_3.Name = "TxBHH_3"
        Me.TxBHH_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHH_3.TabIndex = 6
        '
        'TxBHT_3
        '
        Me.TxBHT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHT_3.Location = New System.Drawing.Point(232, 200)
        Me.TxBHT_3.MaxLength = 6
        Me.TxBHT_3.Name = "TxBHT_3"
        Me.TxBHT_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHT_3.TabIndex = 10
        '
        'TxBHC_3
        '
        Me.TxBHC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHC_3.Location = New System.Drawing.Point(232, 224)
        Me.TxBHC_3.MaxLength = 6
        Me.TxBHC_3.Name = "TxBHC_3"
        Me.TxBHC_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHC_3.TabIndex = 14
        '
        'TxBHyH_3
        '
        Me.TxBHyH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyH_3.Location = New System.Drawing.Point(312, 176)
        Me.TxBHyH_3.MaxLength = 4
        Me.TxBHyH_3.Name = "TxBHyH_3"
        Me.TxBHyH_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyH_3.TabIndex = 7
        '
        'GrpBF1
        '
        Me.GrpBF1.BackColor = System.Drawing.Color.Transparent
        Me.GrpBF1.Controls.Add(Me.TxFName_1)
        Me.GrpBF1.Controls.Add(Me.lblFName_1)
        Me.GrpBF1.Controls.Add(Me.lblFConst_1)
        Me.GrpBF1.Controls.Add(Me.LblLo_1)
        Me.GrpBF1.Controls.Add(Me.lbl_Hi_1)
        Me.GrpBF1.Controls.Add(Me.lblHy_1)
        Me.GrpBF1.Controls.Add(Me.CBxC_1)
        Me.GrpBF1.Controls.Add(Me.CBxT_1)
        Me.GrpBF1.Controls.Add(Me.CBxH_1)
        Me.GrpBF1.Controls.Add(Me.TxBHyC_1)
        Me.GrpBF1.Controls.Add(Me.TxBHyT_1)
        Me.GrpBF1.Controls.Add(Me.TxBHyH_1)
        Me.GrpBF1.Controls.Add(Me.TxBHC_1)
        Me.GrpBF1.Controls.Add(Me.TxBHT_1)
        Me.GrpBF1.Controls.Add(Me.TxBHH_1)
        Me.GrpBF1.Controls.Add(Me.TxBLC_1)
        Me.GrpBF1.Controls.Add(Me.TxBLT_1)
        Me.GrpBF1.Controls.Add(Me.TxBLH_1)
        Me.GrpBF1.Controls.Add(Me.lblFPress_1)
        Me.GrpBF1.Controls.Add(Me.lblFCalc_1)
        Me.GrpBF1.Controls.Add(Me.CBxPress_1)
        Me.GrpBF1.Controls.Add(Me.ComboBox1)
        Me.GrpBF1.Controls.Add(Me.TxBKonst_1)
        Me.GrpBF1.Controls.Add(Me.lblFjus_1_Answere)
        Me.GrpBF1.Controls.Add(Me.lblFjus_1)
        Me.GrpBF1.Controls.Add(Me.lblFSnr_1_Answere)
        Me.GrpBF1.Controls.Add(Me.lblFSnr_1)
        Me.GrpBF1.Controls.Add(Me.lblFtype_1_Answere)
        Me.GrpBF1.Controls.Add(Me.lblFtype_1)
        Me.GrpBF1.Location = New System.Drawing.Point(176, 32)
        Me.GrpBF1.Name = "GrpBF1"
        Me.GrpBF1.Size = New System.Drawing.Size(400, 256)
        Me.GrpBF1.TabIndex = 30
        Me.GrpBF1.TabStop = False
        '
        'TxFName_1
        '
        Me.TxFName_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxFName_1.Location = New System.Drawing.Point(152, 64)
        Me.TxFName_1.MaxLength = 12
        Me.TxFName_1.Name = "TxFName_1"
        Me.TxFName_1.Size = New System.Drawing.Size(216, 22)
        Me.TxFName_1.TabIndex = 106
        '
        'lblFName_1
        '
        Me.lblFName_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFName_1.Location = New System.Drawing.Point(16, 66)
        Me.lblFName_1.Name = "lblFName_1"
        Me.lblFName_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFName_1.TabIndex = 105
        Me.lblFName_1.Text = "xFühler Name"
        '
        'lblFConst_1
        '
        Me.lblFConst_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFConst_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFConst_1.Location = New System.Drawing.Point(16, 136)
        Me.lblFConst_1.Name = "lblFConst_1"
        Me.lblFConst_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFConst_1.TabIndex = 102
        Me.lblFConst_1.Text = "xDruck Konstante"
        '
        'LblLo_1
        '
        Me.LblLo_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLo_1.ForeColor = System.Drawing.Color.Navy
        Me.LblLo_1.Location = New System.Drawing.Point(152, 160)
        Me.LblLo_1.Name = "LblLo_1"
        Me.LblLo_1.Size = New System.Drawing.Size(64, 16)
        Me.LblLo_1.TabIndex = 101
        Me.LblLo_1.Text = "xLo-Alarm"
        '
        'lbl_Hi_1
        '
        Me.lbl_Hi_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hi_1.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Hi_1.Location = New System.Drawing.Point(232, 160)
        Me.lbl_Hi_1.Name = "lbl_Hi_1"
        Me.lbl_Hi_1.Size = New System.Drawing.Size(64, 16)
        Me.lbl_Hi_1.TabIndex = 100
        Me.lbl_Hi_1.Text = "xHi-Alarm"
        '
        'lblHy_1
        '
        Me.lblHy_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHy_1.ForeColor = System.Drawing.Color.Navy
        Me.lblHy_1.Location = New System.Drawing.Point(312, 160)
        Me.lblHy_1.Name = "lblHy_1"
        Me.lblHy_1.Size = New System.Drawing.Size(72, 16)
        Me.lblHy_1.TabIndex = 99
        Me.lblHy_1.Text = "xHysterese"
        '
        'CBxC_1
        '
        Me.CBxC_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxC_1.ForeColor = System.Drawing.Color.Navy
        Me.CBxC_1.Location = New System.Drawing.Point(24, 224)
        Me.CBxC_1.Name = "CBxC_1"
        Me.CBxC_1.Size = New System.Drawing.Size(112, 22)
        Me.CBxC_1.TabIndex = 12
        Me.CBxC_1.Text = "xBerechnung"
        '
        'CBxT_1
        '
        Me.CBxT_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_1.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_1.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_1.Name = "CBxT_1"
        Me.CBxT_1.Size = New System.Drawing.Size(112, 16)
        Me.CBxT_1.TabIndex = 8
        Me.CBxT_1.Text = "xTemperatur"
        '
        'CBxH_1
        '
        Me.CBxH_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_1.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_1.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_1.Name = "CBxH_1"
        Me.CBxH_1.Size = New System.Drawing.Size(112, 16)
        Me.CBxH_1.TabIndex = 4
        Me.CBxH_1.Text = "xFeuchte"
        '
        'TxBHyC_1
        '
        Me.TxBHyC_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyC_1.Location = New System.Drawing.Point(312, 224)
        Me.TxBHyC_1.MaxLength = 4
        Me.TxBHyC_1.Name = "TxBHyC_1"
        Me.TxBHyC_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyC_1.TabIndex = 15
        '
        'TxBHyT_1
        '
        Me.TxBHyT_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyT_1.Location = New System.Drawing.Point(312, 200)
        Me.TxBHyT_1.MaxLength = 4
        Me.TxBHyT_1.Name = "TxBHyT_1"
        Me.TxBHyT_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyT_1.TabIndex = 11
        '
        'TxBHyH_1
        '
        Me.TxBHyH_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyH_1.Location = New System.Drawing.Point(312, 176)
        Me.TxBHyH_1.MaxLength = 4
        Me.TxBHyH_1.Name = "TxBHyH_1"
        Me.TxBHyH_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyH_1.TabIndex = 7
        '
        'TxBHC_1
        '
        Me.TxBHC_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHC_1.Location = New System.Drawing.Point(232, 224)
        Me.TxBHC_1.MaxLength = 6
        Me.TxBHC_1.Name = "TxBHC_1"
        Me.TxBHC_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHC_1.TabIndex = 14
        '
        'TxBHT_1
        '
        Me.TxBHT_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHT_1.Location = New System.Drawing.Point(232, 200)
        Me.TxBHT_1.MaxLength = 6
        Me.TxBHT_1.Name = "TxBHT_1"
        Me.TxBHT_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHT_1.TabIndex = 10
        '
        'TxBHH_1
        '
        Me.TxBHH_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHH_1.Location = New System.Drawing.Point(232, 176)
        Me.TxBHH_1.MaxLength = 6
        Me.TxBHH_1.Name = "TxBHH_1"
        Me.TxBHH_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBHH_1.TabIndex = 6
        '
        'TxBLC_1
        '
        Me.TxBLC_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLC_1.Location = New System.Drawing.Point(152, 224)
        Me.TxBLC_1.MaxLength = 6
        Me.TxBLC_1.Name = "TxBLC_1"
        Me.TxBLC_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBLC_1.TabIndex = 13
        '
        'TxBLT_1
        '
        Me.TxBLT_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLT_1.Location = New System.Drawing.Point(152, 200)
        Me.TxBLT_1.MaxLength = 6
        Me.TxBLT_1.Name = "TxBLT_1"
        Me.TxBLT_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBLT_1.TabIndex = 9
        '
        'TxBLH_1
        '
        Me.TxBLH_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLH_1.Location = New System.Drawing.Point(152, 176)
        Me.TxBLH_1.MaxLength = 6
        Me.TxBLH_1.Name = "TxBLH_1"
        Me.TxBLH_1.Size = New System.Drawing.Size(56, 22)
        Me.TxBLH_1.TabIndex = 5
        '
        'lblFPress_1
        '
        Me.lblFPress_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPress_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFPress_1.Location = New System.Drawing.Point(16, 112)
        Me.lblFPress_1.Name = "lblFPress_1"
        Me.lblFPress_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFPress_1.TabIndex = 86
        Me.lblFPress_1.Text = "xDruck"
        '
        'lblFCalc_1
        '
        Me.lblFCalc_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCalc_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFCalc_1.Location = New System.Drawing.Point(16, 88)
        Me.lblFCalc_1.Name = "lblFCalc_1"
        Me.lblFCalc_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFCalc_1.TabIndex = 85
        Me.lblFCalc_1.Text = "xBerechnung"
        '
        'CBxPress_1
        '
        Me.CBxPress_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxPress_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_1.ItemHeight = 15
        Me.CBxPress_1.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_1.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_1.Name = "CBxPress_1"
        Me.CBxPress_1.Size = New System.Drawing.Size(232, 23)
        Me.CBxPress_1.TabIndex = 2
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ItemHeight = 15
        Me.ComboBox1.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.ComboBox1.Location = New System.Drawing.Point(152, 88)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(232, 23)
        Me.ComboBox1.TabIndex = 1
        '
        'TxBKonst_1
        '
        Me.TxBKonst_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_1.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_1.Name = "TxBKonst_1"
        Me.TxBKonst_1.Size = New System.Drawing.Size(56, 21)
        Me.TxBKonst_1.TabIndex = 3
        '
        'lblFjus_1_Answere
        '
        Me.lblFjus_1_Answere.AutoSize = True
        Me.lblFjus_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_1_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_1_Answere.Name = "lblFjus_1_Answere"
        Me.lblFjus_1_Answere.Size = New System.Drawing.Size(78, 16)
        Me.lblFjus_1_Answere.TabIndex = 81
        Me.lblFjus_1_Answere.Text = "x25.11.2002"
        '
        'lblFjus_1
        '
        Me.lblFjus_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_1.Location = New System.Drawing.Point(16, 40)
        Me.lblFjus_1.Name = "lblFjus_1"
        Me.lblFjus_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFjus_1.TabIndex = 80
        Me.lblFjus_1.Text = "xletzte Justierung"
        '
        'lblFSnr_1_Answere
        '
        Me.lblFSnr_1_Answere.AutoSize = True
        Me.lblFSnr_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_1_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_1_Answere.Name = "lblFSnr_1_Answere"
        Me.lblFSnr_1_Answere.Size = New System.Drawing.Size(94, 16)
        Me.lblFSnr_1_Answere.TabIndex = 79
        Me.lblFSnr_1_Answere.Text = "x124569 / 2.0c"
        '
        'lblFSnr_1
        '
        Me.lblFSnr_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_1.Location = New System.Drawing.Point(16, 24)
        Me.lblFSnr_1.Name = "lblFSnr_1"
        Me.lblFSnr_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFSnr_1.TabIndex = 78
        Me.lblFSnr_1.Text = "xSNR / Version"
        '
        'lblFtype_1_Answere
        '
        Me.lblFtype_1_Answere.AutoSize = True
        Me.lblFtype_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_1_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_1_Answere.Name = "lblFtype_1_Answere"
        Me.lblFtype_1_Answere.Size = New System.Drawing.Size(71, 16)
        Me.lblFtype_1_Answere.TabIndex = 77
        Me.lblFtype_1_Answere.Text = "xHygroClip"
        '
        'lblFtype_1
        '
        Me.lblFtype_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_1.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_1.Location = New System.Drawing.Point(16, 8)
        Me.lblFtype_1.Name = "lblFtype_1"
        Me.lblFtype_1.Size = New System.Drawing.Size(128, 16)
        Me.lblFtype_1.TabIndex = 76
        Me.lblFtype_1.Text = "xFühlertype"
        '
        'lblFtype_3
        '
        Me.lblFtype_3.BackColor = System.Drawing.Color.Transparent
        Me.lblFtype_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_3.Location = New System.Drawing.Point(16, 8)
        Me.lblFtype_3.Name = "lblFtype_3"
        Me.lblFtype_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFtype_3.TabIndex = 76
        Me.lblFtype_3.Text = "xFühlertype"
        '
        'lblFtype_3_Answere
        '
        Me.lblFtype_3_Answere.AutoSize = True
        Me.lblFtype_3_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lblFtype_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_3_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_3_Answere.Name = "lblFtype_3_Answere"
        Me.lblFtype_3_Answere.Size = New System.Drawing.Size(71, 16)
        Me.lblFtype_3_Answere.TabIndex = 77
        Me.lblFtype_3_Answere.Text = "xHygroClip"
        '
        'lblFSnr_3_Answere
        '
        Me.lblFSnr_3_Answere.AutoSize = True
        Me.lblFSnr_3_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lblFSnr_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_3_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_3_Answere.Name = "lblFSnr_3_Answere"
        Me.lblFSnr_3_Answere.Size = New System.Drawing.Size(94, 16)
        Me.lblFSnr_3_Answere.TabIndex = 79
        Me.lblFSnr_3_Answere.Text = "x124569 / 2.0c"
        '
        'lblFtype_2_Answere
        '
        Me.lblFtype_2_Answere.AutoSize = True
        Me.lblFtype_2_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lblFtype_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_2_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_2_Answere.Name = "lblFtype_2_Answere"
        Me.lblFtype_2_Answere.Size = New System.Drawing.Size(71, 16)
        Me.lblFtype_2_Answere.TabIndex = 77
        Me.lblFtype_2_Answere.Text = "xHygroClip"
        '
        'lblFSnr_2
        '
        Me.lblFSnr_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFSnr_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_2.Location = New System.Drawing.Point(16, 24)
        Me.lblFSnr_2.Name = "lblFSnr_2"
        Me.lblFSnr_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFSnr_2.TabIndex = 78
        Me.lblFSnr_2.Text = "xSNR / Version"
        '
        'TxBLT_2
        '
        Me.TxBLT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLT_2.Location = New System.Drawing.Point(152, 200)
        Me.TxBLT_2.MaxLength = 6
        Me.TxBLT_2.Name = "TxBLT_2"
        Me.TxBLT_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBLT_2.TabIndex = 9
        '
        'lblFtype_2
        '
        Me.lblFtype_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFtype_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_2.Location = New System.Drawing.Point(16, 8)
        Me.lblFtype_2.Name = "lblFtype_2"
        Me.lblFtype_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFtype_2.TabIndex = 76
        Me.lblFtype_2.Text = "xFühlertype"
        '
        'TxBLH_2
        '
        Me.TxBLH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLH_2.Location = New System.Drawing.Point(152, 176)
        Me.TxBLH_2.MaxLength = 6
        Me.TxBLH_2.Name = "TxBLH_2"
        Me.TxBLH_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBLH_2.TabIndex = 5
        '
        'lblFSnr_2_Answere
        '
        Me.lblFSnr_2_Answere.AutoSize = True
        Me.lblFSnr_2_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lblFSnr_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_2_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_2_Answere.Name = "lblFSnr_2_Answere"
        Me.lblFSnr_2_Answere.Size = New System.Drawing.Size(94, 16)
        Me.lblFSnr_2_Answere.TabIndex = 79
        Me.lblFSnr_2_Answere.Text = "x124569 / 2.0c"
        '
        'TxBHH_2
        '
        Me.TxBHH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHH_2.Location = New System.Drawing.Point(232, 176)
        Me.TxBHH_2.MaxLength = 6
        Me.TxBHH_2.Name = "TxBHH_2"
        Me.TxBHH_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHH_2.TabIndex = 6
        '
        'CBxCalc_2
        '
        Me.CBxCalc_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxCalc_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxCalc_2.ItemHeight = 16
        Me.CBxCalc_2.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.CBxCalc_2.Location = New System.Drawing.Point(152, 88)
        Me.CBxCalc_2.Name = "CBxCalc_2"
        Me.CBxCalc_2.Size = New System.Drawing.Size(232, 24)
        Me.CBxCalc_2.TabIndex = 1
        '
        'CBxPress_2
        '
        Me.CBxPress_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxPress_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_2.ItemHeight = 16
        Me.CBxPress_2.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_2.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_2.Name = "CBxPress_2"
        Me.CBxPress_2.Size = New System.Drawing.Size(232, 24)
        Me.CBxPress_2.TabIndex = 2
        '
        'CBxC_2
        '
        Me.CBxC_2.BackColor = System.Drawing.Color.Transparent
        Me.CBxC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxC_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxC_2.Location = New System.Drawing.Point(24, 224)
        Me.CBxC_2.Name = "CBxC_2"
        Me.CBxC_2.Size = New System.Drawing.Size(112, 22)
        Me.CBxC_2.TabIndex = 12
        Me.CBxC_2.Text = "xBerechnung"
        Me.CBxC_2.UseVisualStyleBackColor = False
        '
        'lblFPress_2
        '
        Me.lblFPress_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFPress_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPress_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFPress_2.Location = New System.Drawing.Point(16, 112)
        Me.lblFPress_2.Name = "lblFPress_2"
        Me.lblFPress_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFPress_2.TabIndex = 86
        Me.lblFPress_2.Text = "xDruck"
        '
        'TxBHyH_2
        '
        Me.TxBHyH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyH_2.Location = New System.Drawing.Point(312, 176)
        Me.TxBHyH_2.MaxLength = 4
        Me.TxBHyH_2.Name = "TxBHyH_2"
        Me.TxBHyH_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyH_2.TabIndex = 7
        '
        'TxBHyC_2
        '
        Me.TxBHyC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyC_2.Location = New System.Drawing.Point(312, 224)
        Me.TxBHyC_2.MaxLength = 4
        Me.TxBHyC_2.Name = "TxBHyC_2"
        Me.TxBHyC_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyC_2.TabIndex = 15
        '
        'TxBHT_2
        '
        Me.TxBHT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHT_2.Location = New System.Drawing.Point(232, 200)
        Me.TxBHT_2.MaxLength = 6
        Me.TxBHT_2.Name = "TxBHT_2"
        Me.TxBHT_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHT_2.TabIndex = 10
        '
        'LblLo_2
        '
        Me.LblLo_2.BackColor = System.Drawing.Color.Transparent
        Me.LblLo_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLo_2.ForeColor = System.Drawing.Color.Navy
        Me.LblLo_2.Location = New System.Drawing.Point(152, 160)
        Me.LblLo_2.Name = "LblLo_2"
        Me.LblLo_2.Size = New System.Drawing.Size(64, 16)
        Me.LblLo_2.TabIndex = 101
        Me.LblLo_2.Text = "xLo-Alarm"
        '
        'lblFCalc_2
        '
        Me.lblFCalc_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFCalc_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCalc_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFCalc_2.Location = New System.Drawing.Point(16, 88)
        Me.lblFCalc_2.Name = "lblFCalc_2"
        Me.lblFCalc_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFCalc_2.TabIndex = 85
        Me.lblFCalc_2.Text = "xBerechnung"
        '
        'lblFName_2
        '
        Me.lblFName_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFName_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFName_2.Location = New System.Drawing.Point(16, 66)
        Me.lblFName_2.Name = "lblFName_2"
        Me.lblFName_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFName_2.TabIndex = 105
        Me.lblFName_2.Text = "xFühler Name"
        '
        'lblHy_2
        '
        Me.lblHy_2.BackColor = System.Drawing.Color.Transparent
        Me.lblHy_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHy_2.ForeColor = System.Drawing.Color.Navy
        Me.lblHy_2.Location = New System.Drawing.Point(312, 160)
        Me.lblHy_2.Name = "lblHy_2"
        Me.lblHy_2.Size = New System.Drawing.Size(72, 16)
        Me.lblHy_2.TabIndex = 99
        Me.lblHy_2.Text = "xHysterese"
        '
        'TxBLC_2
        '
        Me.TxBLC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLC_2.Location = New System.Drawing.Point(152, 224)
        Me.TxBLC_2.MaxLength = 6
        Me.TxBLC_2.Name = "TxBLC_2"
        Me.TxBLC_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBLC_2.TabIndex = 13
        '
        'lblFjus_2_Answere
        '
        Me.lblFjus_2_Answere.AutoSize = True
        Me.lblFjus_2_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lblFjus_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_2_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_2_Answere.Name = "lblFjus_2_Answere"
        Me.lblFjus_2_Answere.Size = New System.Drawing.Size(78, 16)
        Me.lblFjus_2_Answere.TabIndex = 81
        Me.lblFjus_2_Answere.Text = "x25.11.2002"
        '
        'TxBKonst_2
        '
        Me.TxBKonst_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_2.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_2.Name = "TxBKonst_2"
        Me.TxBKonst_2.Size = New System.Drawing.Size(56, 21)
        Me.TxBKonst_2.TabIndex = 3
        '
        'TxBHC_2
        '
        Me.TxBHC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHC_2.Location = New System.Drawing.Point(232, 224)
        Me.TxBHC_2.MaxLength = 6
        Me.TxBHC_2.Name = "TxBHC_2"
        Me.TxBHC_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHC_2.TabIndex = 14
        '
        'CBxT_2
        '
        Me.CBxT_2.BackColor = System.Drawing.Color.Transparent
        Me.CBxT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_2.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_2.Name = "CBxT_2"
        Me.CBxT_2.Size = New System.Drawing.Size(112, 16)
        Me.CBxT_2.TabIndex = 8
        Me.CBxT_2.Text = "xTemperatur"
        Me.CBxT_2.UseVisualStyleBackColor = False
        '
        'lblFjus_2
        '
        Me.lblFjus_2.BackColor = System.Drawing.Color.Transparent
        Me.lblFjus_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_2.Location = New System.Drawing.Point(16, 40)
        Me.lblFjus_2.Name = "lblFjus_2"
        Me.lblFjus_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFjus_2.TabIndex = 80
        Me.lblFjus_2.Text = "xletzte Justierung"
        '
        'GrpBF2
        '
        Me.GrpBF2.BackColor = System.Drawing.Color.Transparent
        Me.GrpBF2.Controls.Add(Me.TxFName_2)
        Me.GrpBF2.Controls.Add(Me.lblFName_2)
        Me.GrpBF2.Controls.Add(Me.lblFjus_2)
        Me.GrpBF2.Controls.Add(Me.lblFConst_2)
        Me.GrpBF2.Controls.Add(Me.LblLo_2)
        Me.GrpBF2.Controls.Add(Me.lbl_Hi_2)
        Me.GrpBF2.Controls.Add(Me.lblHy_2)
        Me.GrpBF2.Controls.Add(Me.CBxC_2)
        Me.GrpBF2.Controls.Add(Me.CBxT_2)
        Me.GrpBF2.Controls.Add(Me.CBxH_2)
        Me.GrpBF2.Controls.Add(Me.TxBHyC_2)
        Me.GrpBF2.Controls.Add(Me.TxBHyT_2)
        Me.GrpBF2.Controls.Add(Me.TxBHyH_2)
        Me.GrpBF2.Controls.Add(Me.TxBHC_2)
        Me.GrpBF2.Controls.Add(Me.TxBHT_2)
        Me.GrpBF2.Controls.Add(Me.TxBHH_2)
        Me.GrpBF2.Controls.Add(Me.TxBLC_2)
        Me.GrpBF2.Controls.Add(Me.TxBLT_2)
        Me.GrpBF2.Controls.Add(Me.TxBLH_2)
        Me.GrpBF2.Controls.Add(Me.lblFPress_2)
        Me.GrpBF2.Controls.Add(Me.lblFCalc_2)
        Me.GrpBF2.Controls.Add(Me.CBxPress_2)
        Me.GrpBF2.Controls.Add(Me.CBxCalc_2)
        Me.GrpBF2.Controls.Add(Me.TxBKonst_2)
        Me.GrpBF2.Controls.Add(Me.lblFjus_2_Answere)
        Me.GrpBF2.Controls.Add(Me.lblFSnr_2_Answere)
        Me.GrpBF2.Controls.Add(Me.lblFSnr_2)
        Me.GrpBF2.Controls.Add(Me.lblFtype_2_Answere)
        Me.GrpBF2.Controls.Add(Me.lblFtype_2)
        Me.GrpBF2.Location = New System.Drawing.Point(176, 32)
        Me.GrpBF2.Name = "GrpBF2"
        Me.GrpBF2.Size = New System.Drawing.Size(400, 256)
        Me.GrpBF2.TabIndex = 32
        Me.GrpBF2.TabStop = False
        '
        'TxFName_2
        '
        Me.TxFName_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxFName_2.Location = New System.Drawing.Point(152, 64)
        Me.TxFName_2.MaxLength = 12
        Me.TxFName_2.Name = "TxFName_2"
        Me.TxFName_2.Size = New System.Drawing.Size(216, 22)
        Me.TxFName_2.TabIndex = 106
        '
        'lblFConst_2
        '
        Me.lblFConst_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFConst_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFConst_2.Location = New System.Drawing.Point(16, 136)
        Me.lblFConst_2.Name = "lblFConst_2"
        Me.lblFConst_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFConst_2.TabIndex = 102
        Me.lblFConst_2.Text = "xDruck Konstante"
        '
        'lbl_Hi_2
        '
        Me.lbl_Hi_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hi_2.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Hi_2.Location = New System.Drawing.Point(232, 160)
        Me.lbl_Hi_2.Name = "lbl_Hi_2"
        Me.lbl_Hi_2.Size = New System.Drawing.Size(64, 16)
        Me.lbl_Hi_2.TabIndex = 100
        Me.lbl_Hi_2.Text = "xHi-Alarm"
        '
        'CBxH_2
        '
        Me.CBxH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_2.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_2.Name = "CBxH_2"
        Me.CBxH_2.Size = New System.Drawing.Size(112, 16)
        Me.CBxH_2.TabIndex = 4
        Me.CBxH_2.Text = "xFeuchte"
        '
        'TxBHyT_2
        '
        Me.TxBHyT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyT_2.Location = New System.Drawing.Point(312, 200)
        Me.TxBHyT_2.MaxLength = 4
        Me.TxBHyT_2.Name = "TxBHyT_2"
        Me.TxBHyT_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyT_2.TabIndex = 11
        '
        'TxFName_3
        '
        Me.TxFName_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxFName_3.Location = New System.Drawing.Point(152, 64)
        Me.TxFName_3.MaxLength = 12
        Me.TxFName_3.Name = "TxFName_3"
        Me.TxFName_3.Size = New System.Drawing.Size(216, 22)
        Me.TxFName_3.TabIndex = 104
        '
        'LblLo_3
        '
        Me.LblLo_3.BackColor = System.Drawing.Color.Transparent
        Me.LblLo_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLo_3.ForeColor = System.Drawing.Color.Navy
        Me.LblLo_3.Location = New System.Drawing.Point(152, 160)
        Me.LblLo_3.Name = "LblLo_3"
        Me.LblLo_3.Size = New System.Drawing.Size(64, 16)
        Me.LblLo_3.TabIndex = 101
        Me.LblLo_3.Text = "xLo-Alarm"
        '
        'lbl_Hi_3
        '
        Me.lbl_Hi_3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Hi_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hi_3.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Hi_3.Location = New System.Drawing.Point(232, 160)
        Me.lbl_Hi_3.Name = "lbl_Hi_3"
        Me.lbl_Hi_3.Size = New System.Drawing.Size(64, 16)
        Me.lbl_Hi_3.TabIndex = 100
        Me.lbl_Hi_3.Text = "xHi-Alarm"
        '
        'lblHy_3
        '
        Me.lblHy_3.BackColor = System.Drawing.Color.Transparent
        Me.lblHy_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHy_3.ForeColor = System.Drawing.Color.Navy
        Me.lblHy_3.Location = New System.Drawing.Point(312, 160)
        Me.lblHy_3.Name = "lblHy_3"
        Me.lblHy_3.Size = New System.Drawing.Size(72, 16)
        Me.lblHy_3.TabIndex = 99
        Me.lblHy_3.Text = "xHysterese"
        '
        'CBxC_3
        '
        Me.CBxC_3.BackColor = System.Drawing.Color.Transparent
        Me.CBxC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxC_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxC_3.Location = New System.Drawing.Point(24, 224)
        Me.CBxC_3.Name = "CBxC_3"
        Me.CBxC_3.Size = New System.Drawing.Size(112, 22)
        Me.CBxC_3.TabIndex = 12
        Me.CBxC_3.Text = "xBerechnung"
        Me.CBxC_3.UseVisualStyleBackColor = False
        '
        'CBxT_3
        '
        Me.CBxT_3.BackColor = System.Drawing.Color.Transparent
        Me.CBxT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_3.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_3.Name = "CBxT_3"
        Me.CBxT_3.Size = New System.Drawing.Size(112, 16)
        Me.CBxT_3.TabIndex = 8
        Me.CBxT_3.Text = "xTemperatur"
        Me.CBxT_3.UseVisualStyleBackColor = False
        '
        'CBxH_3
        '
        Me.CBxH_3.BackColor = System.Drawing.Color.Transparent
        Me.CBxH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_3.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_3.Name = "CBxH_3"
        Me.CBxH_3.Size = New System.Drawing.Size(112, 16)
        Me.CBxH_3.TabIndex = 4
        Me.CBxH_3.Text = "xFeuchte"
        Me.CBxH_3.UseVisualStyleBackColor = False
        '
        'lblFName_3
        '
        Me.lblFName_3.BackColor = System.Drawing.Color.Transparent
        Me.lblFName_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFName_3.Location = New System.Drawing.Point(16, 66)
        Me.lblFName_3.Name = "lblFName_3"
        Me.lblFName_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFName_3.TabIndex = 103
        Me.lblFName_3.Text = "xFühler Name"
        '
        'TxBHyT_3
        '
        Me.TxBHyT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyT_3.Location = New System.Drawing.Point(312, 200)
        Me.TxBHyT_3.MaxLength = 4
        Me.TxBHyT_3.Name = "TxBHyT_3"
        Me.TxBHyT_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyT_3.TabIndex = 11
        '
        'lblFConst_3
        '
        Me.lblFConst_3.BackColor = System.Drawing.Color.Transparent
        Me.lblFConst_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFConst_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFConst_3.Location = New System.Drawing.Point(16, 136)
        Me.lblFConst_3.Name = "lblFConst_3"
        Me.lblFConst_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFConst_3.TabIndex = 102
        Me.lblFConst_3.Text = "xDruck Konstante"
        '
        'GrpBF3
        '
        Me.GrpBF3.BackColor = System.Drawing.Color.Transparent
        Me.GrpBF3.Controls.Add(Me.TxFName_3)
        Me.GrpBF3.Controls.Add(Me.lblFName_3)
        Me.GrpBF3.Controls.Add(Me.lblFConst_3)
        Me.GrpBF3.Controls.Add(Me.LblLo_3)
        Me.GrpBF3.Controls.Add(Me.lbl_Hi_3)
        Me.GrpBF3.Controls.Add(Me.lblHy_3)
        Me.GrpBF3.Controls.Add(Me.CBxC_3)
        Me.GrpBF3.Controls.Add(Me.CBxT_3)
        Me.GrpBF3.Controls.Add(Me.CBxH_3)
        Me.GrpBF3.Controls.Add(Me.TxBHyC_3)
        Me.GrpBF3.Controls.Add(Me.TxBHyT_3)
        Me.GrpBF3.Controls.Add(Me.TxBHyH_3)
        Me.GrpBF3.Controls.Add(Me.TxBHC_3)
        Me.GrpBF3.Controls.Add(Me.TxBHT_3)
        Me.GrpBF3.Controls.Add(Me.TxBHH_3)
        Me.GrpBF3.Controls.Add(Me.TxBLC_3)
        Me.GrpBF3.Controls.Add(Me.TxBLT_3)
        Me.GrpBF3.Controls.Add(Me.TxBLH_3)
        Me.GrpBF3.Controls.Add(Me.lblFPress_3)
        Me.GrpBF3.Controls.Add(Me.lblFCalc_3)
        Me.GrpBF3.Controls.Add(Me.CBxPress_3)
        Me.GrpBF3.Controls.Add(Me.CBxCalc_3)
        Me.GrpBF3.Controls.Add(Me.TxBKonst_3)
        Me.GrpBF3.Controls.Add(Me.lblFjus_3_Answere)
        Me.GrpBF3.Controls.Add(Me.lblFjus_3)
        Me.GrpBF3.Controls.Add(Me.lblFSnr_3_Answere)
        Me.GrpBF3.Controls.Add(Me.lblFSnr_3)
        Me.GrpBF3.Controls.Add(Me.lblFtype_3_Answere)
        Me.GrpBF3.Controls.Add(Me.lblFtype_3)
        Me.GrpBF3.Location = New System.Drawing.Point(176, 32)
        Me.GrpBF3.Name = "GrpBF3"
        Me.GrpBF3.Size = New System.Drawing.Size(400, 256)
        Me.GrpBF3.TabIndex = 33
        Me.GrpBF3.TabStop = False
        '
        'TxBHyC_3
        '
        Me.TxBHyC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyC_3.Location = New System.Drawing.Point(312, 224)
        Me.TxBHyC_3.MaxLength = 4
        Me.TxBHyC_3.Name = "TxBHyC_3"
        Me.TxBHyC_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyC_3.TabIndex = 15
        '
        'TxBKonst_3
        '
        Me.TxBKonst_3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_3.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_3.Name = "TxBKonst_3"
        Me.TxBKonst_3.Size = New System.Drawing.Size(56, 21)
        Me.TxBKonst_3.TabIndex = 3
        '
        'lblFjus_3_Answere
        '
        Me.lblFjus_3_Answere.AutoSize = True
        Me.lblFjus_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_3_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_3_Answere.Name = "lblFjus_3_Answere"
        Me.lblFjus_3_Answere.Size = New System.Drawing.Size(78, 16)
        Me.lblFjus_3_Answere.TabIndex = 81
        Me.lblFjus_3_Answere.Text = "x25.11.2002"
        '
        'lblFjus_3
        '
        Me.lblFjus_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_3.Location = New System.Drawing.Point(16, 40)
        Me.lblFjus_3.Name = "lblFjus_3"
        Me.lblFjus_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFjus_3.TabIndex = 80
        Me.lblFjus_3.Text = "xletzte Justierung"
        '
        'lblFSnr_3
        '
        Me.lblFSnr_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_3.Location = New System.Drawing.Point(16, 24)
        Me.lblFSnr_3.Name = "lblFSnr_3"
        Me.lblFSnr_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFSnr_3.TabIndex = 78
        Me.lblFSnr_3.Text = "xSNR / Version"
        '
        'Panel1h
        '
        Me.Panel1h.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1h.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1h.Controls.Add(Me.Lbl1h_Title)
        Me.Panel1h.Controls.Add(Me.GrpBF1)
        Me.Panel1h.Controls.Add(Me.GrpBF2)
        Me.Panel1h.Controls.Add(Me.GrpBF3)
        Me.Panel1h.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1h.Location = New System.Drawing.Point(0, 0)
        Me.Panel1h.Name = "Panel1h"
        Me.Panel1h.Size = New System.Drawing.Size(136, 313)
        Me.Panel1h.TabIndex = 42
        '
        'Lbl1h_Title
        '
        Me.Lbl1h_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1h_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1h_Title.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1h_Title.Location = New System.Drawing.Point(176, 16)
        Me.Lbl1h_Title.Name = "Lbl1h_Title"
        Me.Lbl1h_Title.Size = New System.Drawing.Size(480, 16)
        Me.Lbl1h_Title.TabIndex = 31
        Me.Lbl1h_Title.Text = "xh Fühler"
        '
        'TrvProg
        '
        Me.TrvProg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrvProg.HideSelection = False
        Me.TrvProg.Location = New System.Drawing.Point(0, 0)
        Me.TrvProg.Name = "TrvProg"
        Me.TrvProg.Size = New System.Drawing.Size(136, 313)
        Me.TrvProg.TabIndex = 40
        '
        'PnlMw
        '
        Me.PnlMw.Controls.Add(Me.TrvProg)
        Me.PnlMw.Controls.Add(Me.Panel1h)
        Me.PnlMw.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlMw.Location = New System.Drawing.Point(0, 0)
        Me.PnlMw.Name = "PnlMw"
        Me.PnlMw.Size = New System.Drawing.Size(136, 313)
        Me.PnlMw.TabIndex = 9
        '
        'SplitterY
        '
        Me.SplitterY.Enabled = False
        Me.SplitterY.Location = New System.Drawing.Point(136, 0)
        Me.SplitterY.Name = "SplitterY"
        Me.SplitterY.Size = New System.Drawing.Size(3, 313)
        Me.SplitterY.TabIndex = 43
        Me.SplitterY.TabStop = False
        '
        'frmAdjust
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(664, 369)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PnlMw)
        Me.Controls.Add(Me.PnlNavi)
        Me.Controls.Add(Me.PanelButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(680, 424)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(680, 424)
        Me.Name = "frmAdjust"
        Me.ShowInTaskbar = False
        Me.Text = "frmAdjust"
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlNavi.ResumeLayout(False)
        Me.GroupBoxDP.ResumeLayout(False)
        Me.GroupBoxDP.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxT.ResumeLayout(False)
        Me.GroupBoxT.PerformLayout()
        Me.GroupBoxH.ResumeLayout(False)
        Me.GroupBoxH.PerformLayout()
        Me.GrpBF1.ResumeLayout(False)
        Me.GrpBF1.PerformLayout()
        Me.GrpBF2.ResumeLayout(False)
        Me.GrpBF2.PerformLayout()
        Me.GrpBF3.ResumeLayout(False)
        Me.GrpBF3.PerformLayout()
        Me.Panel1h.ResumeLayout(False)
        Me.PnlMw.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
