Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports CSharpClasses

Partial Public Class frmsys
    Inherits MyBaseForm


    ''' <summary>
    ''' The form is fixed at 680 by 400 with AutoScaleMode None, so every position in this file is a
    ''' plain pixel value that is not rescaled for other fonts or DPI.
    ''' </summary>
    Public WithEvents Panel1a As System.Windows.Forms.Panel
    Public WithEvents Panel1c As System.Windows.Forms.Panel
    ''' <summary>
    ''' The contrast trackbar runs from 120 to 250 and starts at 190, with a tick every 5 steps, so
    ''' any stored contrast value must fall in that range or setting Value throws.
    ''' </summary>
    Public WithEvents Panel1d As System.Windows.Forms.Panel
    ''' <summary>
    ''' Both hold-alert radio buttons sit directly on this panel, so checking one clears the other;
    ''' rb1eHoldAlertOff starts checked.
    ''' </summary>
    Public WithEvents Panel1e As System.Windows.Forms.Panel
    Public WithEvents Panel1f As System.Windows.Forms.Panel
    Public WithEvents Panel1L As System.Windows.Forms.Panel
    Public WithEvents Panel1k As System.Windows.Forms.Panel
    ''' <summary>
    ''' Unlike every other page, this panel is docked beside the tree, so its controls start near x
    ''' 16. The other pages fill the whole 664 by 345 client area under the tree and splitter. They
    ''' keep their controls at x 176 or more to clear the 160 pixel tree plus the 3 pixel splitter.
    ''' A control moved left of 176 on those pages ends up behind the tree.
    ''' </summary>
    Public WithEvents Panel1j As System.Windows.Forms.Panel
    ''' <summary>
    ''' txtMaxLogFiles starts hidden with default 4, and MaxLength 3 caps typed input at 999.
    ''' </summary>
    Public WithEvents Panel1i As System.Windows.Forms.Panel
    ''' <summary>
    ''' GrpBF1, GrpBF2 and GrpBF3 share one location and size, so they cover each other; GrpBF2,
    ''' added first, is on top unless code hides or reorders them.
    ''' </summary>
    Public WithEvents Panel1h As System.Windows.Forms.Panel
    ''' <summary>
    ''' Only the baud rate is selectable (19200 or 57600); data bits, stop bits and parity are fixed
    ''' label text.
    ''' </summary>
    Public WithEvents Panel1g As System.Windows.Forms.Panel
    ''' <summary>
    ''' pnlInfo, Panel1h0, pnlReserve3 and pnlReseve4 start hidden. All other pages start visible,
    ''' so which page shows must be set after this method runs.
    ''' </summary>
    Public WithEvents pnlInfo As System.Windows.Forms.Panel
    Public WithEvents Panel1h0 As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsys))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem()
        Me.MenuItem110 = New System.Windows.Forms.MenuItem()
        Me.MenuItem111 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem120 = New System.Windows.Forms.MenuItem()
        Me.MenuItem400 = New System.Windows.Forms.MenuItem()
        Me.MenuItem430 = New System.Windows.Forms.MenuItem()
        Me.MenuItem600 = New System.Windows.Forms.MenuItem()
        Me.MenuItem610 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem650 = New System.Windows.Forms.MenuItem()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.lblInfoProg = New System.Windows.Forms.Label()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.btAdopt = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.PanelTrv = New System.Windows.Forms.Panel()
        Me.TrvSYS = New System.Windows.Forms.TreeView()
        Me.SplitterY = New System.Windows.Forms.Splitter()
        Me.Panel1a = New System.Windows.Forms.Panel()
        Me.LkLLoadLogo = New System.Windows.Forms.LinkLabel()
        Me.LkLShowLogo = New System.Windows.Forms.LinkLabel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.LblCountry = New System.Windows.Forms.Label()
        Me.LblCip = New System.Windows.Forms.Label()
        Me.TxBCountry = New System.Windows.Forms.TextBox()
        Me.TxBTown = New System.Windows.Forms.TextBox()
        Me.TxBCip = New System.Windows.Forms.TextBox()
        Me.TxBAdr = New System.Windows.Forms.TextBox()
        Me.LblTel = New System.Windows.Forms.Label()
        Me.LblAdr = New System.Windows.Forms.Label()
        Me.LblCompany = New System.Windows.Forms.Label()
        Me.LblHeader1a = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.TxBTel = New System.Windows.Forms.TextBox()
        Me.TxBCompany = New System.Windows.Forms.TextBox()
        Me.TxBName = New System.Windows.Forms.TextBox()
        Me.ChBx2 = New System.Windows.Forms.CheckBox()
        Me.Panel1b = New System.Windows.Forms.Panel()
        Me.llDeviceLock = New System.Windows.Forms.LinkLabel()
        Me.lblDeviceLockStatus = New System.Windows.Forms.Label()
        Me.lblDeviceLock = New System.Windows.Forms.Label()
        Me.LLblsendNew = New System.Windows.Forms.LinkLabel()
        Me.LblNewResult = New System.Windows.Forms.Label()
        Me.LblNow = New System.Windows.Forms.Label()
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
        Me.Panel1c = New System.Windows.Forms.Panel()
        Me.lbl1cFrequenz = New System.Windows.Forms.Label()
        Me.lbl1cInfo = New System.Windows.Forms.Label()
        Me.CBx1c = New System.Windows.Forms.ComboBox()
        Me.LLblSim = New System.Windows.Forms.LinkLabel()
        Me.CBxAl = New System.Windows.Forms.CheckBox()
        Me.CBx1cSys = New System.Windows.Forms.CheckBox()
        Me.CBx1cTaste = New System.Windows.Forms.CheckBox()
        Me.lbl1cTon = New System.Windows.Forms.Label()
        Me.lbl1cTitle = New System.Windows.Forms.Label()
        Me.Panel1d = New System.Windows.Forms.Panel()
        Me.cbBacklight = New System.Windows.Forms.ComboBox()
        Me.lblBacklight = New System.Windows.Forms.Label()
        Me.LLbl1d = New System.Windows.Forms.LinkLabel()
        Me.CBx1dTrend = New System.Windows.Forms.CheckBox()
        Me.CBx1dAutoChange = New System.Windows.Forms.CheckBox()
        Me.CBx1dAutoOff = New System.Windows.Forms.ComboBox()
        Me.Lbl1dAutoOff = New System.Windows.Forms.Label()
        Me.lblDispProbeNr = New System.Windows.Forms.Label()
        Me.lblDispTempKomp = New System.Windows.Forms.Label()
        Me.txtDispProbeNr = New System.Windows.Forms.TextBox()
        Me.txtDispTempKomp = New System.Windows.Forms.TextBox()
        Me.lbl1dInfo = New System.Windows.Forms.Label()
        Me.CBx1dVis = New System.Windows.Forms.ComboBox()
        Me.Lbl1High = New System.Windows.Forms.Label()
        Me.CBx1dHigh = New System.Windows.Forms.ComboBox()
        Me.Lbl1dVis = New System.Windows.Forms.Label()
        Me.Lbl1d100 = New System.Windows.Forms.Label()
        Me.Lbl1d0 = New System.Windows.Forms.Label()
        Me.lbl1dKontrast = New System.Windows.Forms.Label()
        Me.TrackBar1d = New System.Windows.Forms.TrackBar()
        Me.CBx1dDisp = New System.Windows.Forms.ComboBox()
        Me.Lbl1dIntervall = New System.Windows.Forms.Label()
        Me.Lbl1dTitle = New System.Windows.Forms.Label()
        Me.Panel1e = New System.Windows.Forms.Panel()
        Me.rb1eHoldAlertOff = New System.Windows.Forms.RadioButton()
        Me.LLbl1eConfirmAlert = New System.Windows.Forms.LinkLabel()
        Me.Lbl1eInfo = New System.Windows.Forms.Label()
        Me.Lbl1erot2 = New System.Windows.Forms.Label()
        Me.Lbl1egr2 = New System.Windows.Forms.Label()
        Me.LLbl1egr = New System.Windows.Forms.LinkLabel()
        Me.Lbl1eTitle = New System.Windows.Forms.Label()
        Me.LLbl1erot = New System.Windows.Forms.LinkLabel()
        Me.rb1eHoldAlertOn = New System.Windows.Forms.RadioButton()
        Me.ChkBx1eLedRed = New System.Windows.Forms.CheckBox()
        Me.ChkBx1eLedGreen = New System.Windows.Forms.CheckBox()
        Me.Panel1f = New System.Windows.Forms.Panel()
        Me.lbl1fhelp2 = New System.Windows.Forms.Label()
        Me.lbl1fhelp1 = New System.Windows.Forms.Label()
        Me.ChkBx1fclose2 = New System.Windows.Forms.CheckBox()
        Me.ChkBx1fclose1 = New System.Windows.Forms.CheckBox()
        Me.lbl1fTitle = New System.Windows.Forms.Label()
        Me.Panel1L = New System.Windows.Forms.Panel()
        Me.lbl1L_Title = New System.Windows.Forms.Label()
        Me.GrpBFD = New System.Windows.Forms.GroupBox()
        Me.cbDIAlert2 = New System.Windows.Forms.ComboBox()
        Me.cbDIAlert1 = New System.Windows.Forms.ComboBox()
        Me.txtInput1 = New System.Windows.Forms.TextBox()
        Me.lblInputDescription = New System.Windows.Forms.Label()
        Me.lblDIAlert1 = New System.Windows.Forms.Label()
        Me.ckbInput1Enable = New System.Windows.Forms.CheckBox()
        Me.ckbInput2Enable = New System.Windows.Forms.CheckBox()
        Me.lblOptSer = New System.Windows.Forms.Label()
        Me.lblOptFw = New System.Windows.Forms.Label()
        Me.lblOptSerTxt = New System.Windows.Forms.Label()
        Me.lblOptFwTxt = New System.Windows.Forms.Label()
        Me.Panel1k = New System.Windows.Forms.Panel()
        Me.cb1kchardata_result = New System.Windows.Forms.ComboBox()
        Me.cb1kDecimalSeparator = New System.Windows.Forms.ComboBox()
        Me.LLbl1kUnitMetrish = New System.Windows.Forms.LinkLabel()
        Me.lbl1kDecimalSeparator = New System.Windows.Forms.Label()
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
        Me.lbl1kUnitH_result = New System.Windows.Forms.TextBox()
        Me.lbl1kTime_result = New System.Windows.Forms.Label()
        Me.lbl1kcharTime_result = New System.Windows.Forms.TextBox()
        Me.lbl1kchartime = New System.Windows.Forms.Label()
        Me.lbl1kTime = New System.Windows.Forms.Label()
        Me.lbl1kchardata = New System.Windows.Forms.Label()
        Me.cmb1kData = New System.Windows.Forms.ComboBox()
        Me.LLbl1kLanguage = New System.Windows.Forms.LinkLabel()
        Me.lbl1kData = New System.Windows.Forms.Label()
        Me.lbl1klanquage = New System.Windows.Forms.Label()
        Me.Lbl1kHaeder = New System.Windows.Forms.Label()
        Me.Panel1j = New System.Windows.Forms.Panel()
        Me.ckbEnableLowBattAlert = New System.Windows.Forms.CheckBox()
        Me.ckbEnablePowerSupplyAlert = New System.Windows.Forms.CheckBox()
        Me.lbl1jExPower_answere = New System.Windows.Forms.Label()
        Me.lbl1jExPower = New System.Windows.Forms.Label()
        Me.lbl1j0 = New System.Windows.Forms.Label()
        Me.lblVis1j = New System.Windows.Forms.Label()
        Me.CBx1j = New System.Windows.Forms.ComboBox()
        Me.PBar1j = New System.Windows.Forms.ProgressBar()
        Me.lbl1jPower = New System.Windows.Forms.Label()
        Me.lbl1jTitle = New System.Windows.Forms.Label()
        Me.lbl1j100 = New System.Windows.Forms.Label()
        Me.Panel1i = New System.Windows.Forms.Panel()
        Me.lblMaxLogFiles = New System.Windows.Forms.Label()
        Me.txtMaxLogFiles = New System.Windows.Forms.TextBox()
        Me.ckbDeleteOldFiles = New System.Windows.Forms.CheckBox()
        Me.ckbEnableFlashAlert = New System.Windows.Forms.CheckBox()
        Me.RBt1i2 = New System.Windows.Forms.RadioButton()
        Me.RBt1i1 = New System.Windows.Forms.RadioButton()
        Me.lbl_InfoRBt1i1 = New System.Windows.Forms.Label()
        Me.lbl1iMem_rest_result = New System.Windows.Forms.Label()
        Me.lbl1iModTitle = New System.Windows.Forms.Label()
        Me.lblMem100 = New System.Windows.Forms.Label()
        Me.lblMem0 = New System.Windows.Forms.Label()
        Me.lblMemVis = New System.Windows.Forms.Label()
        Me.PBar1i = New System.Windows.Forms.ProgressBar()
        Me.lbl1iMem_result = New System.Windows.Forms.Label()
        Me.lbl1iMemMAX_result = New System.Windows.Forms.Label()
        Me.lbl1iSerieNr_Answere = New System.Windows.Forms.Label()
        Me.lbl1iName_SerieNr = New System.Windows.Forms.Label()
        Me.lbl1iMem_rest = New System.Windows.Forms.Label()
        Me.lbl1iMem = New System.Windows.Forms.Label()
        Me.lbl1iMemMAX = New System.Windows.Forms.Label()
        Me.lbl1iTitle = New System.Windows.Forms.Label()
        Me.lbl_InfoRBt1i2 = New System.Windows.Forms.Label()
        Me.Panel1h = New System.Windows.Forms.Panel()
        Me.Lbl1h_Title = New System.Windows.Forms.Label()
        Me.GrpBF2 = New System.Windows.Forms.GroupBox()
        Me.TxFName_2 = New System.Windows.Forms.TextBox()
        Me.lblFName_2 = New System.Windows.Forms.Label()
        Me.lblFjus_2 = New System.Windows.Forms.Label()
        Me.lblFConst_2 = New System.Windows.Forms.Label()
        Me.LblLo_2 = New System.Windows.Forms.Label()
        Me.lbl_Hi_2 = New System.Windows.Forms.Label()
        Me.lblHy_2 = New System.Windows.Forms.Label()
        Me.CBxC_2 = New System.Windows.Forms.CheckBox()
        Me.CBxT_2 = New System.Windows.Forms.CheckBox()
        Me.CBxH_2 = New System.Windows.Forms.CheckBox()
        Me.TxBHyC_2 = New System.Windows.Forms.TextBox()
        Me.TxBHyT_2 = New System.Windows.Forms.TextBox()
        Me.TxBHyH_2 = New System.Windows.Forms.TextBox()
        Me.TxBHC_2 = New System.Windows.Forms.TextBox()
        Me.TxBHT_2 = New System.Windows.Forms.TextBox()
        Me.TxBHH_2 = New System.Windows.Forms.TextBox()
        Me.TxBLC_2 = New System.Windows.Forms.TextBox()
        Me.TxBLT_2 = New System.Windows.Forms.TextBox()
        Me.TxBLH_2 = New System.Windows.Forms.TextBox()
        Me.lblFPress_2 = New System.Windows.Forms.Label()
        Me.lblFCalc_2 = New System.Windows.Forms.Label()
        Me.CBxPress_2 = New System.Windows.Forms.ComboBox()
        Me.CBxCalc_2 = New System.Windows.Forms.ComboBox()
        Me.TxBKonst_2 = New System.Windows.Forms.TextBox()
        Me.lblFjus_2_Answere = New System.Windows.Forms.Label()
        Me.lblFSnr_2_Answere = New System.Windows.Forms.Label()
        Me.lblFSnr_2 = New System.Windows.Forms.Label()
        Me.lblFtype_2_Answere = New System.Windows.Forms.Label()
        Me.lblFtype_2 = New System.Windows.Forms.Label()
        Me.GrpBF3 = New System.Windows.Forms.GroupBox()
        Me.TxFName_3 = New System.Windows.Forms.TextBox()
        Me.lblFName_3 = New System.Windows.Forms.Label()
        Me.lblFConst_3 = New System.Windows.Forms.Label()
        Me.LblLo_3 = New System.Windows.Forms.Label()
        Me.lbl_Hi_3 = New System.Windows.Forms.Label()
        Me.lblHy_3 = New System.Windows.Forms.Label()
        Me.CBxC_3 = New System.Windows.Forms.CheckBox()
        Me.CBxT_3 = New System.Windows.Forms.CheckBox()
        Me.CBxH_3 = New System.Windows.Forms.CheckBox()
        Me.TxBHyC_3 = New System.Windows.Forms.TextBox()
        Me.TxBHyT_3 = New System.Windows.Forms.TextBox()
        Me.TxBHyH_3 = New System.Windows.Forms.TextBox()
        Me.TxBHC_3 = New System.Windows.Forms.TextBox()
        Me.TxBHT_3 = New System.Windows.Forms.TextBox()
        Me.TxBHH_3 = New System.Windows.Forms.TextBox()
        Me.TxBLC_3 = New System.Windows.Forms.TextBox()
        Me.TxBLT_3 = New System.Windows.Forms.TextBox()
        Me.TxBLH_3 = New System.Windows.Forms.TextBox()
        Me.lblFPress_3 = New System.Windows.Forms.Label()
        Me.lblFCalc_3 = New System.Windows.Forms.Label()
        Me.CBxPress_3 = New System.Windows.Forms.ComboBox()
        Me.CBxCalc_3 = New System.Windows.Forms.ComboBox()
        Me.TxBKonst_3 = New System.Windows.Forms.TextBox()
        Me.lblFjus_3_Answere = New System.Windows.Forms.Label()
        Me.lblFjus_3 = New System.Windows.Forms.Label()
        Me.lblFSnr_3_Answere = New System.Windows.Forms.Label()
        Me.lblFSnr_3 = New System.Windows.Forms.Label()
        Me.lblFtype_3_Answere = New System.Windows.Forms.Label()
        Me.lblFtype_3 = New System.Windows.Forms.Label()
        Me.GrpBF1 = New System.Windows.Forms.GroupBox()
        Me.TxFName_1 = New System.Windows.Forms.TextBox()
        Me.lblFName_1 = New System.Windows.Forms.Label()
        Me.lblFConst_1 = New System.Windows.Forms.Label()
        Me.LblLo_1 = New System.Windows.Forms.Label()
        Me.lbl_Hi_1 = New System.Windows.Forms.Label()
        Me.lblHy_1 = New System.Windows.Forms.Label()
        Me.CBxC_1 = New System.Windows.Forms.CheckBox()
        Me.CBxT_1 = New System.Windows.Forms.CheckBox()
        Me.CBxH_1 = New System.Windows.Forms.CheckBox()
        Me.TxBHyC_1 = New System.Windows.Forms.TextBox()
        Me.TxBHyT_1 = New System.Windows.Forms.TextBox()
        Me.TxBHyH_1 = New System.Windows.Forms.TextBox()
        Me.TxBHC_1 = New System.Windows.Forms.TextBox()
        Me.TxBHT_1 = New System.Windows.Forms.TextBox()
        Me.TxBHH_1 = New System.Windows.Forms.TextBox()
        Me.TxBLC_1 = New System.Windows.Forms.TextBox()
        Me.TxBLT_1 = New System.Windows.Forms.TextBox()
        Me.TxBLH_1 = New System.Windows.Forms.TextBox()
        Me.lblFPress_1 = New System.Windows.Forms.Label()
        Me.lblFCalc_1 = New System.Windows.Forms.Label()
        Me.CBxPress_1 = New System.Windows.Forms.ComboBox()
        Me.CBxCalc_1 = New System.Windows.Forms.ComboBox()
        Me.TxBKonst_1 = New System.Windows.Forms.TextBox()
        Me.lblFjus_1 = New System.Windows.Forms.Label()
        Me.lblFSnr_1_Answere = New System.Windows.Forms.Label()
        Me.lblFSnr_1 = New System.Windows.Forms.Label()
        Me.lblFtype_1_Answere = New System.Windows.Forms.Label()
        Me.lblFtype_1 = New System.Windows.Forms.Label()
        Me.lblFjus_1_Answere = New System.Windows.Forms.Label()
        Me.Panel1g = New System.Windows.Forms.Panel()
        Me.lblInterfaceType = New System.Windows.Forms.Label()
        Me.cbBaudrate = New System.Windows.Forms.ComboBox()
        Me.lbl1g_protocol = New System.Windows.Forms.Label()
        Me.Lbl1gRS = New System.Windows.Forms.Label()
        Me.lbl1gPar_result = New System.Windows.Forms.Label()
        Me.lbl1gSBit_result = New System.Windows.Forms.Label()
        Me.lbl1gDBit_result = New System.Windows.Forms.Label()
        Me.lbl1gSBit = New System.Windows.Forms.Label()
        Me.lbl1gDBit = New System.Windows.Forms.Label()
        Me.lbl1gPar = New System.Windows.Forms.Label()
        Me.lbl1gBaud = New System.Windows.Forms.Label()
        Me.Lbl1gTitle = New System.Windows.Forms.Label()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.frmError = New System.Windows.Forms.Label()
        Me.Panel1h0 = New System.Windows.Forms.Panel()
        Me.lbl1h0_title = New System.Windows.Forms.Label()
        Me.pnlReserve3 = New System.Windows.Forms.Panel()
        Me.pnlReseve4 = New System.Windows.Forms.Panel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrv.SuspendLayout()
        Me.Panel1a.SuspendLayout()
        Me.Panel1b.SuspendLayout()
        Me.Panel1c.SuspendLayout()
        Me.Panel1d.SuspendLayout()
        CType(Me.TrackBar1d, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1e.SuspendLayout()
        Me.Panel1f.SuspendLayout()
        Me.Panel1L.SuspendLayout()
        Me.GrpBFD.SuspendLayout()
        Me.Panel1k.SuspendLayout()
        Me.Panel1j.SuspendLayout()
        Me.Panel1i.SuspendLayout()
        Me.Panel1h.SuspendLayout()
        Me.GrpBF2.SuspendLayout()
        Me.GrpBF3.SuspendLayout()
        Me.GrpBF1.SuspendLayout()
        Me.Panel1g.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.Panel1h0.SuspendLayout()
        Me.SuspendLayout()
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
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.lblInfoProg)
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        Me.PanelButton.Controls.Add(Me.BtnCancel)
        Me.PanelButton.Controls.Add(Me.btAdopt)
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
        Me.lblInfoProg.Size = New System.Drawing.Size(355, 24)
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
        Me.StatusBar1.Text = "xHygroLog NT1"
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
        Me.BtnCancel.Location = New System.Drawing.Point(560, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 101
        Me.BtnCancel.Text = "BtnCancel"
        '
        'btAdopt
        '
        Me.btAdopt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdopt.Location = New System.Drawing.Point(458, 16)
        Me.btAdopt.Name = "btAdopt"
        Me.btAdopt.Size = New System.Drawing.Size(96, 24)
        Me.btAdopt.TabIndex = 100
        Me.btAdopt.Text = "xAdopt"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(356, 16)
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
        'Panel1a
        '
        Me.Panel1a.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1a.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1a.Controls.Add(Me.LkLLoadLogo)
        Me.Panel1a.Controls.Add(Me.LkLShowLogo)
        Me.Panel1a.Controls.Add(Me.Label81)
        Me.Panel1a.Controls.Add(Me.lblInfo)
        Me.Panel1a.Controls.Add(Me.LblCountry)
        Me.Panel1a.Controls.Add(Me.LblCip)
        Me.Panel1a.Controls.Add(Me.TxBCountry)
        Me.Panel1a.Controls.Add(Me.TxBTown)
        Me.Panel1a.Controls.Add(Me.TxBCip)
        Me.Panel1a.Controls.Add(Me.TxBAdr)
        Me.Panel1a.Controls.Add(Me.LblTel)
        Me.Panel1a.Controls.Add(Me.LblAdr)
        Me.Panel1a.Controls.Add(Me.LblCompany)
        Me.Panel1a.Controls.Add(Me.LblHeader1a)
        Me.Panel1a.Controls.Add(Me.lblName)
        Me.Panel1a.Controls.Add(Me.TxBTel)
        Me.Panel1a.Controls.Add(Me.TxBCompany)
        Me.Panel1a.Controls.Add(Me.TxBName)
        Me.Panel1a.Controls.Add(Me.ChBx2)
        Me.Panel1a.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1a.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1a.Location = New System.Drawing.Point(0, 0)
        Me.Panel1a.Name = "Panel1a"
        Me.Panel1a.Size = New System.Drawing.Size(664, 345)
        Me.Panel1a.TabIndex = 32
        '
        'LkLLoadLogo
        '
        Me.LkLLoadLogo.BackColor = System.Drawing.Color.Transparent
        Me.LkLLoadLogo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LkLLoadLogo.ForeColor = System.Drawing.Color.Navy
        Me.LkLLoadLogo.LinkColor = System.Drawing.Color.Blue
        Me.LkLLoadLogo.Location = New System.Drawing.Point(528, 40)
        Me.LkLLoadLogo.Name = "LkLLoadLogo"
        Me.LkLLoadLogo.Size = New System.Drawing.Size(136, 18)
        Me.LkLLoadLogo.TabIndex = 19
        Me.LkLLoadLogo.TabStop = True
        Me.LkLLoadLogo.Text = "xLogo laden"
        '
        'LkLShowLogo
        '
        Me.LkLShowLogo.BackColor = System.Drawing.Color.Transparent
        Me.LkLShowLogo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LkLShowLogo.ForeColor = System.Drawing.Color.Navy
        Me.LkLShowLogo.LinkColor = System.Drawing.Color.Blue
        Me.LkLShowLogo.Location = New System.Drawing.Point(528, 56)
        Me.LkLShowLogo.Name = "LkLShowLogo"
        Me.LkLShowLogo.Size = New System.Drawing.Size(128, 18)
        Me.LkLShowLogo.TabIndex = 30
        Me.LkLShowLogo.TabStop = True
        Me.LkLShowLogo.Text = "xLogo anzeigen"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Navy
        Me.Label81.Location = New System.Drawing.Point(176, 248)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(17, 22)
        Me.Label81.TabIndex = 29
        Me.Label81.Text = "*"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblInfo.Location = New System.Drawing.Point(280, 200)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(344, 16)
        Me.lblInfo.TabIndex = 26
        Me.lblInfo.Text = "xkeine umlaute zulässig"
        '
        'LblCountry
        '
        Me.LblCountry.BackColor = System.Drawing.Color.Transparent
        Me.LblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCountry.ForeColor = System.Drawing.Color.Navy
        Me.LblCountry.Location = New System.Drawing.Point(176, 136)
        Me.LblCountry.Name = "LblCountry"
        Me.LblCountry.Size = New System.Drawing.Size(96, 16)
        Me.LblCountry.TabIndex = 15
        Me.LblCountry.Text = "xLand"
        '
        'LblCip
        '
        Me.LblCip.BackColor = System.Drawing.Color.Transparent
        Me.LblCip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCip.ForeColor = System.Drawing.Color.Navy
        Me.LblCip.Location = New System.Drawing.Point(176, 112)
        Me.LblCip.Name = "LblCip"
        Me.LblCip.Size = New System.Drawing.Size(96, 16)
        Me.LblCip.TabIndex = 14
        Me.LblCip.Text = "xPLZ/ Ort"
        '
        'TxBCountry
        '
        Me.TxBCountry.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBCountry.Location = New System.Drawing.Point(280, 136)
        Me.TxBCountry.MaxLength = 20
        Me.TxBCountry.Name = "TxBCountry"
        Me.TxBCountry.Size = New System.Drawing.Size(168, 20)
        Me.TxBCountry.TabIndex = 5
        Me.TxBCountry.Text = "xSchweiz"
        '
        'TxBTown
        '
        Me.TxBTown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBTown.Location = New System.Drawing.Point(352, 112)
        Me.TxBTown.MaxLength = 20
        Me.TxBTown.Name = "TxBTown"
        Me.TxBTown.Size = New System.Drawing.Size(168, 20)
        Me.TxBTown.TabIndex = 4
        Me.TxBTown.Text = "xMusterstadt"
        '
        'TxBCip
        '
        Me.TxBCip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBCip.Location = New System.Drawing.Point(280, 112)
        Me.TxBCip.MaxLength = 8
        Me.TxBCip.Name = "TxBCip"
        Me.TxBCip.Size = New System.Drawing.Size(64, 20)
        Me.TxBCip.TabIndex = 3
        Me.TxBCip.Text = "x1234"
        '
        'TxBAdr
        '
        Me.TxBAdr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBAdr.Location = New System.Drawing.Point(280, 88)
        Me.TxBAdr.MaxLength = 25
        Me.TxBAdr.Name = "TxBAdr"
        Me.TxBAdr.Size = New System.Drawing.Size(168, 20)
        Me.TxBAdr.TabIndex = 2
        Me.TxBAdr.Text = "xMusterstrasse 1"
        '
        'LblTel
        '
        Me.LblTel.BackColor = System.Drawing.Color.Transparent
        Me.LblTel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTel.ForeColor = System.Drawing.Color.Navy
        Me.LblTel.Location = New System.Drawing.Point(176, 168)
        Me.LblTel.Name = "LblTel"
        Me.LblTel.Size = New System.Drawing.Size(96, 16)
        Me.LblTel.TabIndex = 8
        Me.LblTel.Text = "xTelefon"
        '
        'LblAdr
        '
        Me.LblAdr.BackColor = System.Drawing.Color.Transparent
        Me.LblAdr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAdr.ForeColor = System.Drawing.Color.Navy
        Me.LblAdr.Location = New System.Drawing.Point(176, 88)
        Me.LblAdr.Name = "LblAdr"
        Me.LblAdr.Size = New System.Drawing.Size(96, 16)
        Me.LblAdr.TabIndex = 7
        Me.LblAdr.Text = "xArdesse"
        '
        'LblCompany
        '
        Me.LblCompany.BackColor = System.Drawing.Color.Transparent
        Me.LblCompany.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompany.ForeColor = System.Drawing.Color.Navy
        Me.LblCompany.Location = New System.Drawing.Point(176, 64)
        Me.LblCompany.Name = "LblCompany"
        Me.LblCompany.Size = New System.Drawing.Size(96, 16)
        Me.LblCompany.TabIndex = 6
        Me.LblCompany.Text = "xFirma"
        '
        'LblHeader1a
        '
        Me.LblHeader1a.BackColor = System.Drawing.Color.Transparent
        Me.LblHeader1a.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeader1a.ForeColor = System.Drawing.Color.Navy
        Me.LblHeader1a.Location = New System.Drawing.Point(176, 8)
        Me.LblHeader1a.Name = "LblHeader1a"
        Me.LblHeader1a.Size = New System.Drawing.Size(480, 24)
        Me.LblHeader1a.TabIndex = 5
        Me.LblHeader1a.Text = "xA Benutzerinfo"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Navy
        Me.lblName.Location = New System.Drawing.Point(176, 40)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 16)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "xName"
        '
        'TxBTel
        '
        Me.TxBTel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBTel.Location = New System.Drawing.Point(280, 168)
        Me.TxBTel.MaxLength = 28
        Me.TxBTel.Name = "TxBTel"
        Me.TxBTel.Size = New System.Drawing.Size(240, 20)
        Me.TxBTel.TabIndex = 6
        Me.TxBTel.Text = "x0041 00 000 00 00"
        '
        'TxBCompany
        '
        Me.TxBCompany.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBCompany.Location = New System.Drawing.Point(280, 64)
        Me.TxBCompany.MaxLength = 20
        Me.TxBCompany.Name = "TxBCompany"
        Me.TxBCompany.Size = New System.Drawing.Size(168, 20)
        Me.TxBCompany.TabIndex = 1
        Me.TxBCompany.Text = "xBRASATRA AG XXXX"
        '
        'TxBName
        '
        Me.TxBName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBName.Location = New System.Drawing.Point(280, 40)
        Me.TxBName.MaxLength = 20
        Me.TxBName.Name = "TxBName"
        Me.TxBName.Size = New System.Drawing.Size(168, 20)
        Me.TxBName.TabIndex = 0
        Me.TxBName.Text = "xMax Muster"
        '
        'ChBx2
        '
        Me.ChBx2.BackColor = System.Drawing.Color.Transparent
        Me.ChBx2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChBx2.ForeColor = System.Drawing.Color.Navy
        Me.ChBx2.Location = New System.Drawing.Point(193, 256)
        Me.ChBx2.Name = "ChBx2"
        Me.ChBx2.Size = New System.Drawing.Size(471, 24)
        Me.ChBx2.TabIndex = 18
        Me.ChBx2.Text = "xBeim Aufzeichnen mitspeichern"
        Me.ChBx2.UseVisualStyleBackColor = False
        '
        'Panel1b
        '
        Me.Panel1b.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1b.Controls.Add(Me.llDeviceLock)
        Me.Panel1b.Controls.Add(Me.lblDeviceLockStatus)
        Me.Panel1b.Controls.Add(Me.lblDeviceLock)
        Me.Panel1b.Controls.Add(Me.LLblsendNew)
        Me.Panel1b.Controls.Add(Me.LblNewResult)
        Me.Panel1b.Controls.Add(Me.LblNow)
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
        Me.llDeviceLock.Location = New System.Drawing.Point(312, 280)
        Me.llDeviceLock.Name = "llDeviceLock"
        Me.llDeviceLock.Size = New System.Drawing.Size(328, 18)
        Me.llDeviceLock.TabIndex = 72
        Me.llDeviceLock.TabStop = True
        Me.llDeviceLock.Text = "$Sperre aktivieren"
        '
        'lblDeviceLockStatus
        '
        Me.lblDeviceLockStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLockStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLockStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLockStatus.Location = New System.Drawing.Point(312, 264)
        Me.lblDeviceLockStatus.Name = "lblDeviceLockStatus"
        Me.lblDeviceLockStatus.Size = New System.Drawing.Size(328, 18)
        Me.lblDeviceLockStatus.TabIndex = 71
        Me.lblDeviceLockStatus.Text = "$nicht aktiv"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(176, 264)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(128, 16)
        Me.lblDeviceLock.TabIndex = 70
        Me.lblDeviceLock.Text = "$Geräte Sperre"
        '
        'LLblsendNew
        '
        Me.LLblsendNew.BackColor = System.Drawing.Color.Transparent
        Me.LLblsendNew.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblsendNew.Location = New System.Drawing.Point(312, 232)
        Me.LLblsendNew.Name = "LLblsendNew"
        Me.LLblsendNew.Size = New System.Drawing.Size(328, 18)
        Me.LLblsendNew.TabIndex = 8
        Me.LLblsendNew.TabStop = True
        Me.LLblsendNew.Text = "xaktuelle PC Zeit übermitteln"
        '
        'LblNewResult
        '
        Me.LblNewResult.BackColor = System.Drawing.Color.Transparent
        Me.LblNewResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNewResult.ForeColor = System.Drawing.Color.Navy
        Me.LblNewResult.Location = New System.Drawing.Point(312, 216)
        Me.LblNewResult.Name = "LblNewResult"
        Me.LblNewResult.Size = New System.Drawing.Size(328, 18)
        Me.LblNewResult.TabIndex = 7
        Me.LblNewResult.Text = "x25.6.2003 /  12:33 "
        '
        'LblNow
        '
        Me.LblNow.BackColor = System.Drawing.Color.Transparent
        Me.LblNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNow.ForeColor = System.Drawing.Color.Navy
        Me.LblNow.Location = New System.Drawing.Point(176, 216)
        Me.LblNow.Name = "LblNow"
        Me.LblNow.Size = New System.Drawing.Size(128, 16)
        Me.LblNow.TabIndex = 69
        Me.LblNow.Text = "xSystemzeit Gerät"
        '
        'LLbl_newAdr
        '
        Me.LLbl_newAdr.BackColor = System.Drawing.Color.Transparent
        Me.LLbl_newAdr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl_newAdr.Location = New System.Drawing.Point(312, 184)
        Me.LLbl_newAdr.Name = "LLbl_newAdr"
        Me.LLbl_newAdr.Size = New System.Drawing.Size(328, 18)
        Me.LLbl_newAdr.TabIndex = 6
        Me.LLbl_newAdr.TabStop = True
        Me.LLbl_newAdr.Text = "xNetzwerkadresse ändern"
        '
        'lblConnectNr_result
        '
        Me.lblConnectNr_result.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectNr_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectNr_result.ForeColor = System.Drawing.Color.Navy
        Me.lblConnectNr_result.Location = New System.Drawing.Point(312, 168)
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
        Me.lblConnectNr.Location = New System.Drawing.Point(176, 168)
        Me.lblConnectNr.Name = "lblConnectNr"
        Me.lblConnectNr.Size = New System.Drawing.Size(128, 16)
        Me.lblConnectNr.TabIndex = 65
        Me.lblConnectNr.Text = "xNetzwerkadresse"
        '
        'lblMaxZ
        '
        Me.lblMaxZ.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxZ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxZ.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxZ.Location = New System.Drawing.Point(176, 144)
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
        Me.lblBText.Location = New System.Drawing.Point(176, 128)
        Me.lblBText.Name = "lblBText"
        Me.lblBText.Size = New System.Drawing.Size(136, 16)
        Me.lblBText.TabIndex = 61
        Me.lblBText.Text = "xBenutzer Text"
        '
        'txbUsertext
        '
        Me.txbUsertext.Location = New System.Drawing.Point(312, 128)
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
        Me.LblResultSnr.Location = New System.Drawing.Point(312, 88)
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
        Me.LblResultRelease.Location = New System.Drawing.Point(312, 64)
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
        Me.lblSnr.Location = New System.Drawing.Point(176, 88)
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
        Me.lblRelease.Location = New System.Drawing.Point(176, 64)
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
        Me.LblResultGName.Location = New System.Drawing.Point(312, 40)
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
        Me.lblGName.Location = New System.Drawing.Point(176, 40)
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
        'Panel1c
        '
        Me.Panel1c.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1c.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1c.Controls.Add(Me.lbl1cFrequenz)
        Me.Panel1c.Controls.Add(Me.lbl1cInfo)
        Me.Panel1c.Controls.Add(Me.CBx1c)
        Me.Panel1c.Controls.Add(Me.LLblSim)
        Me.Panel1c.Controls.Add(Me.CBxAl)
        Me.Panel1c.Controls.Add(Me.CBx1cSys)
        Me.Panel1c.Controls.Add(Me.CBx1cTaste)
        Me.Panel1c.Controls.Add(Me.lbl1cTon)
        Me.Panel1c.Controls.Add(Me.lbl1cTitle)
        Me.Panel1c.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1c.Location = New System.Drawing.Point(0, 0)
        Me.Panel1c.Name = "Panel1c"
        Me.Panel1c.Size = New System.Drawing.Size(664, 345)
        Me.Panel1c.TabIndex = 34
        '
        'lbl1cFrequenz
        '
        Me.lbl1cFrequenz.BackColor = System.Drawing.Color.Transparent
        Me.lbl1cFrequenz.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1cFrequenz.ForeColor = System.Drawing.Color.Navy
        Me.lbl1cFrequenz.Location = New System.Drawing.Point(184, 168)
        Me.lbl1cFrequenz.Name = "lbl1cFrequenz"
        Me.lbl1cFrequenz.Size = New System.Drawing.Size(104, 18)
        Me.lbl1cFrequenz.TabIndex = 36
        Me.lbl1cFrequenz.Text = "xFrequenz:"
        '
        'lbl1cInfo
        '
        Me.lbl1cInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbl1cInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1cInfo.ForeColor = System.Drawing.Color.Navy
        Me.lbl1cInfo.Location = New System.Drawing.Point(184, 272)
        Me.lbl1cInfo.Name = "lbl1cInfo"
        Me.lbl1cInfo.Size = New System.Drawing.Size(472, 18)
        Me.lbl1cInfo.TabIndex = 35
        Me.lbl1cInfo.Text = "xdauer des Tones 5s, nicht repetierend "
        '
        'CBx1c
        '
        Me.CBx1c.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1c.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1c.Items.AddRange(New Object() {"xTiefe Tonfrequenz", "xMittlere Tonfrequenz", "xHohe Tonfrequenz"})
        Me.CBx1c.Location = New System.Drawing.Point(296, 168)
        Me.CBx1c.Name = "CBx1c"
        Me.CBx1c.Size = New System.Drawing.Size(192, 22)
        Me.CBx1c.TabIndex = 4
        '
        'LLblSim
        '
        Me.LLblSim.BackColor = System.Drawing.Color.Transparent
        Me.LLblSim.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLblSim.Location = New System.Drawing.Point(504, 168)
        Me.LLblSim.Name = "LLblSim"
        Me.LLblSim.Size = New System.Drawing.Size(136, 18)
        Me.LLblSim.TabIndex = 5
        Me.LLblSim.TabStop = True
        Me.LLblSim.Text = "xTest"
        '
        'CBxAl
        '
        Me.CBxAl.BackColor = System.Drawing.Color.Transparent
        Me.CBxAl.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxAl.ForeColor = System.Drawing.Color.Navy
        Me.CBxAl.Location = New System.Drawing.Point(184, 136)
        Me.CBxAl.Name = "CBxAl"
        Me.CBxAl.Size = New System.Drawing.Size(392, 20)
        Me.CBxAl.TabIndex = 3
        Me.CBxAl.Text = "xAlarm [5s]"
        Me.CBxAl.UseVisualStyleBackColor = False
        '
        'CBx1cSys
        '
        Me.CBx1cSys.BackColor = System.Drawing.Color.Transparent
        Me.CBx1cSys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1cSys.ForeColor = System.Drawing.Color.Navy
        Me.CBx1cSys.Location = New System.Drawing.Point(184, 112)
        Me.CBx1cSys.Name = "CBx1cSys"
        Me.CBx1cSys.Size = New System.Drawing.Size(400, 20)
        Me.CBx1cSys.TabIndex = 2
        Me.CBx1cSys.Text = "xSystem Fehler[5s]"
        Me.CBx1cSys.UseVisualStyleBackColor = False
        '
        'CBx1cTaste
        '
        Me.CBx1cTaste.BackColor = System.Drawing.Color.Transparent
        Me.CBx1cTaste.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1cTaste.ForeColor = System.Drawing.Color.Navy
        Me.CBx1cTaste.Location = New System.Drawing.Point(184, 88)
        Me.CBx1cTaste.Name = "CBx1cTaste"
        Me.CBx1cTaste.Size = New System.Drawing.Size(456, 20)
        Me.CBx1cTaste.TabIndex = 1
        Me.CBx1cTaste.Text = "xTastendruck (Knack)"
        Me.CBx1cTaste.UseVisualStyleBackColor = False
        '
        'lbl1cTon
        '
        Me.lbl1cTon.BackColor = System.Drawing.Color.Transparent
        Me.lbl1cTon.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1cTon.ForeColor = System.Drawing.Color.Navy
        Me.lbl1cTon.Location = New System.Drawing.Point(176, 56)
        Me.lbl1cTon.Name = "lbl1cTon"
        Me.lbl1cTon.Size = New System.Drawing.Size(272, 16)
        Me.lbl1cTon.TabIndex = 29
        Me.lbl1cTon.Text = "Ton aktivieren für :"
        '
        'lbl1cTitle
        '
        Me.lbl1cTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1cTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1cTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1cTitle.Location = New System.Drawing.Point(176, 8)
        Me.lbl1cTitle.Name = "lbl1cTitle"
        Me.lbl1cTitle.Size = New System.Drawing.Size(480, 24)
        Me.lbl1cTitle.TabIndex = 28
        Me.lbl1cTitle.Text = "xC Ton"
        '
        'Panel1d
        '
        Me.Panel1d.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1d.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1d.Controls.Add(Me.cbBacklight)
        Me.Panel1d.Controls.Add(Me.lblBacklight)
        Me.Panel1d.Controls.Add(Me.LLbl1d)
        Me.Panel1d.Controls.Add(Me.CBx1dTrend)
        Me.Panel1d.Controls.Add(Me.CBx1dAutoChange)
        Me.Panel1d.Controls.Add(Me.CBx1dAutoOff)
        Me.Panel1d.Controls.Add(Me.Lbl1dAutoOff)
        Me.Panel1d.Controls.Add(Me.lblDispProbeNr)
        Me.Panel1d.Controls.Add(Me.lblDispTempKomp)
        Me.Panel1d.Controls.Add(Me.txtDispProbeNr)
        Me.Panel1d.Controls.Add(Me.txtDispTempKomp)
        Me.Panel1d.Controls.Add(Me.lbl1dInfo)
        Me.Panel1d.Controls.Add(Me.CBx1dVis)
        Me.Panel1d.Controls.Add(Me.Lbl1High)
        Me.Panel1d.Controls.Add(Me.CBx1dHigh)
        Me.Panel1d.Controls.Add(Me.Lbl1dVis)
        Me.Panel1d.Controls.Add(Me.Lbl1d100)
        Me.Panel1d.Controls.Add(Me.Lbl1d0)
        Me.Panel1d.Controls.Add(Me.lbl1dKontrast)
        Me.Panel1d.Controls.Add(Me.TrackBar1d)
        Me.Panel1d.Controls.Add(Me.CBx1dDisp)
        Me.Panel1d.Controls.Add(Me.Lbl1dIntervall)
        Me.Panel1d.Controls.Add(Me.Lbl1dTitle)
        Me.Panel1d.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1d.Location = New System.Drawing.Point(0, 0)
        Me.Panel1d.Name = "Panel1d"
        Me.Panel1d.Size = New System.Drawing.Size(664, 345)
        Me.Panel1d.TabIndex = 35
        '
        'cbBacklight
        '
        Me.cbBacklight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBacklight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBacklight.Items.AddRange(New Object() {"$Immer aus", "$Immer ein", "$Bei Tastendruck"})
        Me.cbBacklight.Location = New System.Drawing.Point(360, 136)
        Me.cbBacklight.Name = "cbBacklight"
        Me.cbBacklight.Size = New System.Drawing.Size(200, 22)
        Me.cbBacklight.TabIndex = 99
        '
        'lblBacklight
        '
        Me.lblBacklight.BackColor = System.Drawing.Color.Transparent
        Me.lblBacklight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBacklight.ForeColor = System.Drawing.Color.Navy
        Me.lblBacklight.Location = New System.Drawing.Point(177, 138)
        Me.lblBacklight.Name = "lblBacklight"
        Me.lblBacklight.Size = New System.Drawing.Size(176, 18)
        Me.lblBacklight.TabIndex = 100
        Me.lblBacklight.Text = "$Backlight Modus"
        '
        'LLbl1d
        '
        Me.LLbl1d.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1d.Location = New System.Drawing.Point(192, 272)
        Me.LLbl1d.Name = "LLbl1d"
        Me.LLbl1d.Size = New System.Drawing.Size(368, 20)
        Me.LLbl1d.TabIndex = 8
        Me.LLbl1d.TabStop = True
        Me.LLbl1d.Text = "xDisplaytest"
        '
        'CBx1dTrend
        '
        Me.CBx1dTrend.BackColor = System.Drawing.Color.Transparent
        Me.CBx1dTrend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dTrend.ForeColor = System.Drawing.Color.Navy
        Me.CBx1dTrend.Location = New System.Drawing.Point(182, 160)
        Me.CBx1dTrend.Name = "CBx1dTrend"
        Me.CBx1dTrend.Size = New System.Drawing.Size(440, 22)
        Me.CBx1dTrend.TabIndex = 5
        Me.CBx1dTrend.Text = "xTrend darstellen"
        Me.CBx1dTrend.UseVisualStyleBackColor = False
        '
        'CBx1dAutoChange
        '
        Me.CBx1dAutoChange.BackColor = System.Drawing.Color.Transparent
        Me.CBx1dAutoChange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dAutoChange.ForeColor = System.Drawing.Color.Navy
        Me.CBx1dAutoChange.Location = New System.Drawing.Point(182, 183)
        Me.CBx1dAutoChange.Name = "CBx1dAutoChange"
        Me.CBx1dAutoChange.Size = New System.Drawing.Size(440, 20)
        Me.CBx1dAutoChange.TabIndex = 6
        Me.CBx1dAutoChange.Text = "xFühlerdarstellung: Automatisch wechseln alle 5s"
        Me.CBx1dAutoChange.UseVisualStyleBackColor = False
        '
        'CBx1dAutoOff
        '
        Me.CBx1dAutoOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dAutoOff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dAutoOff.Items.AddRange(New Object() {"xNie", "x30s", "x1min", "x5min", "x10min", "x20min"})
        Me.CBx1dAutoOff.Location = New System.Drawing.Point(360, 64)
        Me.CBx1dAutoOff.Name = "CBx1dAutoOff"
        Me.CBx1dAutoOff.Size = New System.Drawing.Size(80, 22)
        Me.CBx1dAutoOff.TabIndex = 2
        '
        'Lbl1dAutoOff
        '
        Me.Lbl1dAutoOff.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1dAutoOff.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1dAutoOff.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1dAutoOff.Location = New System.Drawing.Point(176, 66)
        Me.Lbl1dAutoOff.Name = "Lbl1dAutoOff"
        Me.Lbl1dAutoOff.Size = New System.Drawing.Size(176, 18)
        Me.Lbl1dAutoOff.TabIndex = 98
        Me.Lbl1dAutoOff.Text = "xDisplay ausschalten nach:"
        '
        'lblDispProbeNr
        '
        Me.lblDispProbeNr.BackColor = System.Drawing.Color.Transparent
        Me.lblDispProbeNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispProbeNr.ForeColor = System.Drawing.Color.Black
        Me.lblDispProbeNr.Location = New System.Drawing.Point(440, 288)
        Me.lblDispProbeNr.Name = "lblDispProbeNr"
        Me.lblDispProbeNr.Size = New System.Drawing.Size(112, 16)
        Me.lblDispProbeNr.TabIndex = 96
        Me.lblDispProbeNr.Text = "(Fühler Nummer)"
        Me.lblDispProbeNr.Visible = False
        '
        'lblDispTempKomp
        '
        Me.lblDispTempKomp.BackColor = System.Drawing.Color.Transparent
        Me.lblDispTempKomp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispTempKomp.ForeColor = System.Drawing.Color.Black
        Me.lblDispTempKomp.Location = New System.Drawing.Point(176, 288)
        Me.lblDispTempKomp.Name = "lblDispTempKomp"
        Me.lblDispTempKomp.Size = New System.Drawing.Size(176, 16)
        Me.lblDispTempKomp.TabIndex = 95
        Me.lblDispTempKomp.Text = "(Temperatur Kompensation)"
        Me.lblDispTempKomp.Visible = False
        '
        'txtDispProbeNr
        '
        Me.txtDispProbeNr.Location = New System.Drawing.Point(560, 288)
        Me.txtDispProbeNr.Name = "txtDispProbeNr"
        Me.txtDispProbeNr.Size = New System.Drawing.Size(24, 20)
        Me.txtDispProbeNr.TabIndex = 10
        Me.txtDispProbeNr.Text = "1"
        Me.txtDispProbeNr.Visible = False
        '
        'txtDispTempKomp
        '
        Me.txtDispTempKomp.Location = New System.Drawing.Point(368, 288)
        Me.txtDispTempKomp.Name = "txtDispTempKomp"
        Me.txtDispTempKomp.Size = New System.Drawing.Size(32, 20)
        Me.txtDispTempKomp.TabIndex = 9
        Me.txtDispTempKomp.Text = "2"
        Me.txtDispTempKomp.Visible = False
        '
        'lbl1dInfo
        '
        Me.lbl1dInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbl1dInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1dInfo.ForeColor = System.Drawing.Color.Navy
        Me.lbl1dInfo.Location = New System.Drawing.Point(192, 193)
        Me.lbl1dInfo.Name = "lbl1dInfo"
        Me.lbl1dInfo.Size = New System.Drawing.Size(472, 16)
        Me.lbl1dInfo.TabIndex = 92
        Me.lbl1dInfo.Text = "xDarstellung wechselt alternierend zwischen den angeschlossenen Fühlern"
        Me.lbl1dInfo.Visible = False
        '
        'CBx1dVis
        '
        Me.CBx1dVis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dVis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dVis.Items.AddRange(New Object() {"xMesswerte / Statuszeile", "xMesswerte / Berechung"})
        Me.CBx1dVis.Location = New System.Drawing.Point(360, 112)
        Me.CBx1dVis.Name = "CBx1dVis"
        Me.CBx1dVis.Size = New System.Drawing.Size(200, 22)
        Me.CBx1dVis.TabIndex = 4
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
        Me.Lbl1High.Text = "xGenauigkeit :"
        '
        'CBx1dHigh
        '
        Me.CBx1dHigh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dHigh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dHigh.Items.AddRange(New Object() {"x0 Nachkommastellen", "x1 Nachkommastellen", "x2 Nachkommastellen"})
        Me.CBx1dHigh.Location = New System.Drawing.Point(360, 88)
        Me.CBx1dHigh.Name = "CBx1dHigh"
        Me.CBx1dHigh.Size = New System.Drawing.Size(200, 22)
        Me.CBx1dHigh.TabIndex = 3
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
        'Lbl1d100
        '
        Me.Lbl1d100.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1d100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1d100.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1d100.Location = New System.Drawing.Point(568, 240)
        Me.Lbl1d100.Name = "Lbl1d100"
        Me.Lbl1d100.Size = New System.Drawing.Size(64, 16)
        Me.Lbl1d100.TabIndex = 87
        Me.Lbl1d100.Text = "100%"
        '
        'Lbl1d0
        '
        Me.Lbl1d0.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1d0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1d0.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1d0.Location = New System.Drawing.Point(176, 232)
        Me.Lbl1d0.Name = "Lbl1d0"
        Me.Lbl1d0.Size = New System.Drawing.Size(16, 16)
        Me.Lbl1d0.TabIndex = 86
        Me.Lbl1d0.Text = "0"
        '
        'lbl1dKontrast
        '
        Me.lbl1dKontrast.BackColor = System.Drawing.Color.Transparent
        Me.lbl1dKontrast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1dKontrast.ForeColor = System.Drawing.Color.Navy
        Me.lbl1dKontrast.Location = New System.Drawing.Point(176, 208)
        Me.lbl1dKontrast.Name = "lbl1dKontrast"
        Me.lbl1dKontrast.Size = New System.Drawing.Size(384, 16)
        Me.lbl1dKontrast.TabIndex = 85
        Me.lbl1dKontrast.Text = "xKontrast:"
        '
        'TrackBar1d
        '
        Me.TrackBar1d.BackColor = System.Drawing.Color.White
        Me.TrackBar1d.Location = New System.Drawing.Point(192, 224)
        Me.TrackBar1d.Maximum = 250
        Me.TrackBar1d.Minimum = 120
        Me.TrackBar1d.Name = "TrackBar1d"
        Me.TrackBar1d.Size = New System.Drawing.Size(368, 45)
        Me.TrackBar1d.TabIndex = 7
        Me.TrackBar1d.TickFrequency = 5
        Me.TrackBar1d.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBar1d.Value = 190
        '
        'CBx1dDisp
        '
        Me.CBx1dDisp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBx1dDisp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBx1dDisp.Items.AddRange(New Object() {"5s", "10s", "15s", "30s", "60s", "5min", "15Min", "30Min", "60Min"})
        Me.CBx1dDisp.Location = New System.Drawing.Point(360, 40)
        Me.CBx1dDisp.Name = "CBx1dDisp"
        Me.CBx1dDisp.Size = New System.Drawing.Size(80, 22)
        Me.CBx1dDisp.TabIndex = 1
        '
        'Lbl1dIntervall
        '
        Me.Lbl1dIntervall.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1dIntervall.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1dIntervall.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1dIntervall.Location = New System.Drawing.Point(176, 42)
        Me.Lbl1dIntervall.Name = "Lbl1dIntervall"
        Me.Lbl1dIntervall.Size = New System.Drawing.Size(176, 18)
        Me.Lbl1dIntervall.TabIndex = 77
        Me.Lbl1dIntervall.Text = "xDisplay intervall :"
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
        'Panel1e
        '
        Me.Panel1e.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1e.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1e.Controls.Add(Me.rb1eHoldAlertOff)
        Me.Panel1e.Controls.Add(Me.LLbl1eConfirmAlert)
        Me.Panel1e.Controls.Add(Me.Lbl1eInfo)
        Me.Panel1e.Controls.Add(Me.Lbl1erot2)
        Me.Panel1e.Controls.Add(Me.Lbl1egr2)
        Me.Panel1e.Controls.Add(Me.LLbl1egr)
        Me.Panel1e.Controls.Add(Me.Lbl1eTitle)
        Me.Panel1e.Controls.Add(Me.LLbl1erot)
        Me.Panel1e.Controls.Add(Me.rb1eHoldAlertOn)
        Me.Panel1e.Controls.Add(Me.ChkBx1eLedRed)
        Me.Panel1e.Controls.Add(Me.ChkBx1eLedGreen)
        Me.Panel1e.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1e.Location = New System.Drawing.Point(0, 0)
        Me.Panel1e.Name = "Panel1e"
        Me.Panel1e.Size = New System.Drawing.Size(664, 345)
        Me.Panel1e.TabIndex = 36
        '
        'rb1eHoldAlertOff
        '
        Me.rb1eHoldAlertOff.BackColor = System.Drawing.Color.Transparent
        Me.rb1eHoldAlertOff.Checked = True
        Me.rb1eHoldAlertOff.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb1eHoldAlertOff.ForeColor = System.Drawing.Color.Navy
        Me.rb1eHoldAlertOff.Location = New System.Drawing.Point(176, 176)
        Me.rb1eHoldAlertOff.Name = "rb1eHoldAlertOff"
        Me.rb1eHoldAlertOff.Size = New System.Drawing.Size(320, 20)
        Me.rb1eHoldAlertOff.TabIndex = 95
        Me.rb1eHoldAlertOff.TabStop = True
        Me.rb1eHoldAlertOff.Text = "xRote Led blinkt nur während Alarm"
        Me.rb1eHoldAlertOff.UseVisualStyleBackColor = False
        '
        'LLbl1eConfirmAlert
        '
        Me.LLbl1eConfirmAlert.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1eConfirmAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1eConfirmAlert.Location = New System.Drawing.Point(504, 192)
        Me.LLbl1eConfirmAlert.Name = "LLbl1eConfirmAlert"
        Me.LLbl1eConfirmAlert.Size = New System.Drawing.Size(160, 20)
        Me.LLbl1eConfirmAlert.TabIndex = 94
        Me.LLbl1eConfirmAlert.TabStop = True
        Me.LLbl1eConfirmAlert.Text = "$Rote Led löschen"
        '
        'Lbl1eInfo
        '
        Me.Lbl1eInfo.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1eInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1eInfo.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1eInfo.Location = New System.Drawing.Point(200, 272)
        Me.Lbl1eInfo.Name = "Lbl1eInfo"
        Me.Lbl1eInfo.Size = New System.Drawing.Size(456, 18)
        Me.Lbl1eInfo.TabIndex = 88
        Me.Lbl1eInfo.Text = "xLeuchtintervall konstant alle 5s"
        '
        'Lbl1erot2
        '
        Me.Lbl1erot2.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1erot2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1erot2.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1erot2.Location = New System.Drawing.Point(200, 120)
        Me.Lbl1erot2.Name = "Lbl1erot2"
        Me.Lbl1erot2.Size = New System.Drawing.Size(240, 40)
        Me.Lbl1erot2.TabIndex = 87
        Me.Lbl1erot2.Text = "x Blinkt immer wenn ein Systemfehler oder ein Alarm vorliegt."
        '
        'Lbl1egr2
        '
        Me.Lbl1egr2.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1egr2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1egr2.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1egr2.Location = New System.Drawing.Point(200, 64)
        Me.Lbl1egr2.Name = "Lbl1egr2"
        Me.Lbl1egr2.Size = New System.Drawing.Size(240, 40)
        Me.Lbl1egr2.TabIndex = 86
        Me.Lbl1egr2.Text = "x Blinkt nur während dem aufzeichnen. blablabla"
        '
        'LLbl1egr
        '
        Me.LLbl1egr.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1egr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1egr.Location = New System.Drawing.Point(504, 48)
        Me.LLbl1egr.Name = "LLbl1egr"
        Me.LLbl1egr.Size = New System.Drawing.Size(152, 16)
        Me.LLbl1egr.TabIndex = 2
        Me.LLbl1egr.TabStop = True
        Me.LLbl1egr.Text = "xSimulation grün"
        '
        'Lbl1eTitle
        '
        Me.Lbl1eTitle.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1eTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1eTitle.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1eTitle.Location = New System.Drawing.Point(176, 8)
        Me.Lbl1eTitle.Name = "Lbl1eTitle"
        Me.Lbl1eTitle.Size = New System.Drawing.Size(480, 24)
        Me.Lbl1eTitle.TabIndex = 28
        Me.Lbl1eTitle.Text = "xE LED"
        '
        'LLbl1erot
        '
        Me.LLbl1erot.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1erot.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1erot.Location = New System.Drawing.Point(504, 104)
        Me.LLbl1erot.Name = "LLbl1erot"
        Me.LLbl1erot.Size = New System.Drawing.Size(152, 16)
        Me.LLbl1erot.TabIndex = 3
        Me.LLbl1erot.TabStop = True
        Me.LLbl1erot.Text = "xSimulation rot"
        '
        'rb1eHoldAlertOn
        '
        Me.rb1eHoldAlertOn.BackColor = System.Drawing.Color.Transparent
        Me.rb1eHoldAlertOn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb1eHoldAlertOn.ForeColor = System.Drawing.Color.Navy
        Me.rb1eHoldAlertOn.Location = New System.Drawing.Point(176, 192)
        Me.rb1eHoldAlertOn.Name = "rb1eHoldAlertOn"
        Me.rb1eHoldAlertOn.Size = New System.Drawing.Size(320, 20)
        Me.rb1eHoldAlertOn.TabIndex = 96
        Me.rb1eHoldAlertOn.Text = "$Rote Led muss manuell gelöscht werden"
        Me.rb1eHoldAlertOn.UseVisualStyleBackColor = False
        '
        'ChkBx1eLedRed
        '
        Me.ChkBx1eLedRed.BackColor = System.Drawing.Color.Transparent
        Me.ChkBx1eLedRed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBx1eLedRed.ForeColor = System.Drawing.Color.Red
        Me.ChkBx1eLedRed.Location = New System.Drawing.Point(176, 104)
        Me.ChkBx1eLedRed.Name = "ChkBx1eLedRed"
        Me.ChkBx1eLedRed.Size = New System.Drawing.Size(104, 18)
        Me.ChkBx1eLedRed.TabIndex = 91
        Me.ChkBx1eLedRed.Text = "$Rot"
        Me.ChkBx1eLedRed.UseVisualStyleBackColor = False
        '
        'ChkBx1eLedGreen
        '
        Me.ChkBx1eLedGreen.BackColor = System.Drawing.Color.Transparent
        Me.ChkBx1eLedGreen.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBx1eLedGreen.ForeColor = System.Drawing.Color.Lime
        Me.ChkBx1eLedGreen.Location = New System.Drawing.Point(176, 48)
        Me.ChkBx1eLedGreen.Name = "ChkBx1eLedGreen"
        Me.ChkBx1eLedGreen.Size = New System.Drawing.Size(104, 18)
        Me.ChkBx1eLedGreen.TabIndex = 1
        Me.ChkBx1eLedGreen.Text = "$Grün"
        Me.ChkBx1eLedGreen.UseVisualStyleBackColor = False
        '
        'Panel1f
        '
        Me.Panel1f.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1f.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1f.Controls.Add(Me.lbl1fhelp2)
        Me.Panel1f.Controls.Add(Me.lbl1fhelp1)
        Me.Panel1f.Controls.Add(Me.ChkBx1fclose2)
        Me.Panel1f.Controls.Add(Me.ChkBx1fclose1)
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
        Me.lbl1fhelp2.Location = New System.Drawing.Point(192, 184)
        Me.lbl1fhelp2.Name = "lbl1fhelp2"
        Me.lbl1fhelp2.Size = New System.Drawing.Size(240, 80)
        Me.lbl1fhelp2.TabIndex = 78
        Me.lbl1fhelp2.Text = "xSperrt alle Menüfunktionen mit denen Systemveränderungen vorgenommen werden können"
        '
        'lbl1fhelp1
        '
        Me.lbl1fhelp1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1fhelp1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1fhelp1.ForeColor = System.Drawing.Color.Navy
        Me.lbl1fhelp1.Location = New System.Drawing.Point(192, 96)
        Me.lbl1fhelp1.Name = "lbl1fhelp1"
        Me.lbl1fhelp1.Size = New System.Drawing.Size(240, 56)
        Me.lbl1fhelp1.TabIndex = 77
        Me.lbl1fhelp1.Text = "xSperrt sämtliche Tastenfunktionen"
        '
        'ChkBx1fclose2
        '
        Me.ChkBx1fclose2.BackColor = System.Drawing.Color.Transparent
        Me.ChkBx1fclose2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBx1fclose2.ForeColor = System.Drawing.Color.Navy
        Me.ChkBx1fclose2.Location = New System.Drawing.Point(176, 152)
        Me.ChkBx1fclose2.Name = "ChkBx1fclose2"
        Me.ChkBx1fclose2.Size = New System.Drawing.Size(256, 24)
        Me.ChkBx1fclose2.TabIndex = 2
        Me.ChkBx1fclose2.Text = "xMenü sperren"
        Me.ChkBx1fclose2.UseVisualStyleBackColor = False
        '
        'ChkBx1fclose1
        '
        Me.ChkBx1fclose1.BackColor = System.Drawing.Color.Transparent
        Me.ChkBx1fclose1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBx1fclose1.ForeColor = System.Drawing.Color.Navy
        Me.ChkBx1fclose1.Location = New System.Drawing.Point(176, 64)
        Me.ChkBx1fclose1.Name = "ChkBx1fclose1"
        Me.ChkBx1fclose1.Size = New System.Drawing.Size(256, 24)
        Me.ChkBx1fclose1.TabIndex = 1
        Me.ChkBx1fclose1.Text = "xTasten sperren"
        Me.ChkBx1fclose1.UseVisualStyleBackColor = False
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
        'Panel1L
        '
        Me.Panel1L.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1L.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1L.Controls.Add(Me.lbl1L_Title)
        Me.Panel1L.Controls.Add(Me.GrpBFD)
        Me.Panel1L.Controls.Add(Me.lblOptSer)
        Me.Panel1L.Controls.Add(Me.lblOptFw)
        Me.Panel1L.Controls.Add(Me.lblOptSerTxt)
        Me.Panel1L.Controls.Add(Me.lblOptFwTxt)
        Me.Panel1L.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1L.Location = New System.Drawing.Point(0, 0)
        Me.Panel1L.Name = "Panel1L"
        Me.Panel1L.Size = New System.Drawing.Size(664, 345)
        Me.Panel1L.TabIndex = 43
        '
        'lbl1L_Title
        '
        Me.lbl1L_Title.BackColor = System.Drawing.Color.Transparent
        Me.lbl1L_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1L_Title.ForeColor = System.Drawing.Color.Navy
        Me.lbl1L_Title.Location = New System.Drawing.Point(176, 8)
        Me.lbl1L_Title.Name = "lbl1L_Title"
        Me.lbl1L_Title.Size = New System.Drawing.Size(480, 18)
        Me.lbl1L_Title.TabIndex = 28
        Me.lbl1L_Title.Text = "xL Option [nicht vorhanden]"
        '
        'GrpBFD
        '
        Me.GrpBFD.BackColor = System.Drawing.Color.Transparent
        Me.GrpBFD.Controls.Add(Me.cbDIAlert2)
        Me.GrpBFD.Controls.Add(Me.cbDIAlert1)
        Me.GrpBFD.Controls.Add(Me.txtInput1)
        Me.GrpBFD.Controls.Add(Me.lblInputDescription)
        Me.GrpBFD.Controls.Add(Me.lblDIAlert1)
        Me.GrpBFD.Controls.Add(Me.ckbInput1Enable)
        Me.GrpBFD.Controls.Add(Me.ckbInput2Enable)
        Me.GrpBFD.Location = New System.Drawing.Point(176, 24)
        Me.GrpBFD.Name = "GrpBFD"
        Me.GrpBFD.Size = New System.Drawing.Size(400, 264)
        Me.GrpBFD.TabIndex = 37
        Me.GrpBFD.TabStop = False
        '
        'cbDIAlert2
        '
        Me.cbDIAlert2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDIAlert2.Items.AddRange(New Object() {"0", "1"})
        Me.cbDIAlert2.Location = New System.Drawing.Point(184, 192)
        Me.cbDIAlert2.Name = "cbDIAlert2"
        Me.cbDIAlert2.Size = New System.Drawing.Size(56, 21)
        Me.cbDIAlert2.TabIndex = 9
        '
        'cbDIAlert1
        '
        Me.cbDIAlert1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDIAlert1.Items.AddRange(New Object() {"0", "1"})
        Me.cbDIAlert1.Location = New System.Drawing.Point(184, 168)
        Me.cbDIAlert1.Name = "cbDIAlert1"
        Me.cbDIAlert1.Size = New System.Drawing.Size(56, 21)
        Me.cbDIAlert1.TabIndex = 8
        '
        'txtInput1
        '
        Me.txtInput1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput1.Location = New System.Drawing.Point(184, 61)
        Me.txtInput1.MaxLength = 12
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.Size = New System.Drawing.Size(100, 22)
        Me.txtInput1.TabIndex = 2
        Me.txtInput1.Text = "Input 1"
        '
        'lblInputDescription
        '
        Me.lblInputDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblInputDescription.Location = New System.Drawing.Point(40, 64)
        Me.lblInputDescription.Name = "lblInputDescription"
        Me.lblInputDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblInputDescription.TabIndex = 1
        Me.lblInputDescription.Text = "$Beschreibung"
        '
        'lblDIAlert1
        '
        Me.lblDIAlert1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDIAlert1.ForeColor = System.Drawing.Color.Navy
        Me.lblDIAlert1.Location = New System.Drawing.Point(184, 144)
        Me.lblDIAlert1.Name = "lblDIAlert1"
        Me.lblDIAlert1.Size = New System.Drawing.Size(136, 16)
        Me.lblDIAlert1.TabIndex = 10
        Me.lblDIAlert1.Text = "$Alarmwert"
        '
        'ckbInput1Enable
        '
        Me.ckbInput1Enable.Checked = True
        Me.ckbInput1Enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbInput1Enable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbInput1Enable.ForeColor = System.Drawing.Color.Navy
        Me.ckbInput1Enable.Location = New System.Drawing.Point(40, 168)
        Me.ckbInput1Enable.Name = "ckbInput1Enable"
        Me.ckbInput1Enable.Size = New System.Drawing.Size(136, 20)
        Me.ckbInput1Enable.TabIndex = 3
        Me.ckbInput1Enable.Text = "$Input 1"
        '
        'ckbInput2Enable
        '
        Me.ckbInput2Enable.Checked = True
        Me.ckbInput2Enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbInput2Enable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbInput2Enable.ForeColor = System.Drawing.Color.Navy
        Me.ckbInput2Enable.Location = New System.Drawing.Point(40, 192)
        Me.ckbInput2Enable.Name = "ckbInput2Enable"
        Me.ckbInput2Enable.Size = New System.Drawing.Size(136, 20)
        Me.ckbInput2Enable.TabIndex = 7
        Me.ckbInput2Enable.Text = "$Input 2"
        '
        'lblOptSer
        '
        Me.lblOptSer.BackColor = System.Drawing.Color.Transparent
        Me.lblOptSer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptSer.ForeColor = System.Drawing.Color.Navy
        Me.lblOptSer.Location = New System.Drawing.Point(312, 168)
        Me.lblOptSer.Name = "lblOptSer"
        Me.lblOptSer.Size = New System.Drawing.Size(120, 18)
        Me.lblOptSer.TabIndex = 59
        '
        'lblOptFw
        '
        Me.lblOptFw.BackColor = System.Drawing.Color.Transparent
        Me.lblOptFw.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptFw.ForeColor = System.Drawing.Color.Navy
        Me.lblOptFw.Location = New System.Drawing.Point(312, 144)
        Me.lblOptFw.Name = "lblOptFw"
        Me.lblOptFw.Size = New System.Drawing.Size(120, 18)
        Me.lblOptFw.TabIndex = 58
        '
        'lblOptSerTxt
        '
        Me.lblOptSerTxt.BackColor = System.Drawing.Color.Transparent
        Me.lblOptSerTxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptSerTxt.ForeColor = System.Drawing.Color.Navy
        Me.lblOptSerTxt.Location = New System.Drawing.Point(176, 168)
        Me.lblOptSerTxt.Name = "lblOptSerTxt"
        Me.lblOptSerTxt.Size = New System.Drawing.Size(136, 16)
        Me.lblOptSerTxt.TabIndex = 61
        '
        'lblOptFwTxt
        '
        Me.lblOptFwTxt.BackColor = System.Drawing.Color.Transparent
        Me.lblOptFwTxt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptFwTxt.ForeColor = System.Drawing.Color.Navy
        Me.lblOptFwTxt.Location = New System.Drawing.Point(176, 144)
        Me.lblOptFwTxt.Name = "lblOptFwTxt"
        Me.lblOptFwTxt.Size = New System.Drawing.Size(136, 16)
        Me.lblOptFwTxt.TabIndex = 60
        '
        'Panel1k
        '
        Me.Panel1k.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1k.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1k.Controls.Add(Me.cb1kchardata_result)
        Me.Panel1k.Controls.Add(Me.cb1kDecimalSeparator)
        Me.Panel1k.Controls.Add(Me.LLbl1kUnitMetrish)
        Me.Panel1k.Controls.Add(Me.lbl1kDecimalSeparator)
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
        Me.Panel1k.Controls.Add(Me.lbl1kUnitH_result)
        Me.Panel1k.Controls.Add(Me.lbl1kTime_result)
        Me.Panel1k.Controls.Add(Me.lbl1kcharTime_result)
        Me.Panel1k.Controls.Add(Me.lbl1kchartime)
        Me.Panel1k.Controls.Add(Me.lbl1kTime)
        Me.Panel1k.Controls.Add(Me.lbl1kchardata)
        Me.Panel1k.Controls.Add(Me.cmb1kData)
        Me.Panel1k.Controls.Add(Me.LLbl1kLanguage)
        Me.Panel1k.Controls.Add(Me.lbl1kData)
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
        'cb1kchardata_result
        '
        Me.cb1kchardata_result.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb1kchardata_result.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb1kchardata_result.Items.AddRange(New Object() {".", "/", "-"})
        Me.cb1kchardata_result.Location = New System.Drawing.Point(608, 64)
        Me.cb1kchardata_result.Name = "cb1kchardata_result"
        Me.cb1kchardata_result.Size = New System.Drawing.Size(40, 23)
        Me.cb1kchardata_result.TabIndex = 104
        '
        'cb1kDecimalSeparator
        '
        Me.cb1kDecimalSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb1kDecimalSeparator.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb1kDecimalSeparator.Items.AddRange(New Object() {".", ","})
        Me.cb1kDecimalSeparator.Location = New System.Drawing.Point(608, 112)
        Me.cb1kDecimalSeparator.Name = "cb1kDecimalSeparator"
        Me.cb1kDecimalSeparator.Size = New System.Drawing.Size(40, 23)
        Me.cb1kDecimalSeparator.TabIndex = 103
        '
        'LLbl1kUnitMetrish
        '
        Me.LLbl1kUnitMetrish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitMetrish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitMetrish.Location = New System.Drawing.Point(176, 152)
        Me.LLbl1kUnitMetrish.Name = "LLbl1kUnitMetrish"
        Me.LLbl1kUnitMetrish.Size = New System.Drawing.Size(96, 18)
        Me.LLbl1kUnitMetrish.TabIndex = 7
        Me.LLbl1kUnitMetrish.TabStop = True
        Me.LLbl1kUnitMetrish.Text = "gMetrisch"
        '
        'lbl1kDecimalSeparator
        '
        Me.lbl1kDecimalSeparator.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kDecimalSeparator.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kDecimalSeparator.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kDecimalSeparator.Location = New System.Drawing.Point(448, 113)
        Me.lbl1kDecimalSeparator.Name = "lbl1kDecimalSeparator"
        Me.lbl1kDecimalSeparator.Size = New System.Drawing.Size(160, 18)
        Me.lbl1kDecimalSeparator.TabIndex = 57
        Me.lbl1kDecimalSeparator.Text = "xDezimaltrennzeichen"
        '
        'LLbl1kUnitEnglish
        '
        Me.LLbl1kUnitEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kUnitEnglish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kUnitEnglish.Location = New System.Drawing.Point(176, 168)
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
        Me.lbl1k_DG.Location = New System.Drawing.Point(280, 256)
        Me.lbl1k_DG.Name = "lbl1k_DG"
        Me.lbl1k_DG.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_DG.TabIndex = 55
        Me.lbl1k_DG.Text = "xDichte pro Gewicht"
        '
        'lbl1k_DV
        '
        Me.lbl1k_DV.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_DV.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_DV.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_DV.Location = New System.Drawing.Point(280, 232)
        Me.lbl1k_DV.Name = "lbl1k_DV"
        Me.lbl1k_DV.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_DV.TabIndex = 54
        Me.lbl1k_DV.Text = "xDichte pro Volumen"
        '
        'lbl1k_E
        '
        Me.lbl1k_E.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_E.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_E.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_E.Location = New System.Drawing.Point(280, 208)
        Me.lbl1k_E.Name = "lbl1k_E"
        Me.lbl1k_E.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_E.TabIndex = 53
        Me.lbl1k_E.Text = "xEnthapie"
        '
        'lbl1k_P
        '
        Me.lbl1k_P.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_P.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_P.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_P.Location = New System.Drawing.Point(280, 184)
        Me.lbl1k_P.Name = "lbl1k_P"
        Me.lbl1k_P.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_P.TabIndex = 52
        Me.lbl1k_P.Text = "xDruck"
        '
        'lbl1k_T
        '
        Me.lbl1k_T.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_T.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_T.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_T.Location = New System.Drawing.Point(280, 160)
        Me.lbl1k_T.Name = "lbl1k_T"
        Me.lbl1k_T.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_T.TabIndex = 51
        Me.lbl1k_T.Text = "xTemperatur"
        '
        'lbl1kUnits
        '
        Me.lbl1kUnits.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kUnits.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kUnits.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kUnits.Location = New System.Drawing.Point(176, 136)
        Me.lbl1kUnits.Name = "lbl1kUnits"
        Me.lbl1kUnits.Size = New System.Drawing.Size(96, 16)
        Me.lbl1kUnits.TabIndex = 49
        Me.lbl1kUnits.Text = "xEinheiten"
        '
        'lbl1k_H
        '
        Me.lbl1k_H.BackColor = System.Drawing.Color.Transparent
        Me.lbl1k_H.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1k_H.ForeColor = System.Drawing.Color.Navy
        Me.lbl1k_H.Location = New System.Drawing.Point(280, 136)
        Me.lbl1k_H.Name = "lbl1k_H"
        Me.lbl1k_H.Size = New System.Drawing.Size(160, 16)
        Me.lbl1k_H.TabIndex = 46
        Me.lbl1k_H.Text = "xFeuchte"
        '
        'cmbUnitHumidity
        '
        Me.cmbUnitHumidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitHumidity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitHumidity.Items.AddRange(New Object() {"x%", "xAw"})
        Me.cmbUnitHumidity.Location = New System.Drawing.Point(448, 136)
        Me.cmbUnitHumidity.Name = "cmbUnitHumidity"
        Me.cmbUnitHumidity.Size = New System.Drawing.Size(64, 22)
        Me.cmbUnitHumidity.TabIndex = 9
        '
        'cmbUnitConcentration
        '
        Me.cmbUnitConcentration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitConcentration.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitConcentration.Items.AddRange(New Object() {"xg/m3", "xgr/ft2"})
        Me.cmbUnitConcentration.Location = New System.Drawing.Point(448, 232)
        Me.cmbUnitConcentration.Name = "cmbUnitConcentration"
        Me.cmbUnitConcentration.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitConcentration.TabIndex = 14
        '
        'cmbUnitAbsHumi
        '
        Me.cmbUnitAbsHumi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitAbsHumi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitAbsHumi.Items.AddRange(New Object() {"xg/kg", "xgr/lb"})
        Me.cmbUnitAbsHumi.Location = New System.Drawing.Point(448, 256)
        Me.cmbUnitAbsHumi.Name = "cmbUnitAbsHumi"
        Me.cmbUnitAbsHumi.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitAbsHumi.TabIndex = 15
        '
        'cmbUnitEnthalpie
        '
        Me.cmbUnitEnthalpie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitEnthalpie.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitEnthalpie.Items.AddRange(New Object() {"xkJ/kg", "xBTU/lb"})
        Me.cmbUnitEnthalpie.Location = New System.Drawing.Point(448, 208)
        Me.cmbUnitEnthalpie.Name = "cmbUnitEnthalpie"
        Me.cmbUnitEnthalpie.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitEnthalpie.TabIndex = 13
        '
        'cmbUnitPressure
        '
        Me.cmbUnitPressure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitPressure.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitPressure.Items.AddRange(New Object() {"xhPa", "xinch HG", "xPSI"})
        Me.cmbUnitPressure.Location = New System.Drawing.Point(448, 184)
        Me.cmbUnitPressure.Name = "cmbUnitPressure"
        Me.cmbUnitPressure.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitPressure.TabIndex = 12
        '
        'cmbUnitTemperature
        '
        Me.cmbUnitTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitTemperature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnitTemperature.Items.AddRange(New Object() {"xCelsius ", "xFarenheit"})
        Me.cmbUnitTemperature.Location = New System.Drawing.Point(448, 160)
        Me.cmbUnitTemperature.Name = "cmbUnitTemperature"
        Me.cmbUnitTemperature.Size = New System.Drawing.Size(104, 22)
        Me.cmbUnitTemperature.TabIndex = 11
        '
        'lbl1kUnitH_result
        '
        Me.lbl1kUnitH_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kUnitH_result.Location = New System.Drawing.Point(512, 136)
        Me.lbl1kUnitH_result.MaxLength = 2
        Me.lbl1kUnitH_result.Name = "lbl1kUnitH_result"
        Me.lbl1kUnitH_result.Size = New System.Drawing.Size(40, 22)
        Me.lbl1kUnitH_result.TabIndex = 10
        Me.lbl1kUnitH_result.Text = "HR"
        '
        'lbl1kTime_result
        '
        Me.lbl1kTime_result.BackColor = System.Drawing.Color.White
        Me.lbl1kTime_result.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl1kTime_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kTime_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kTime_result.Location = New System.Drawing.Point(288, 90)
        Me.lbl1kTime_result.Name = "lbl1kTime_result"
        Me.lbl1kTime_result.Size = New System.Drawing.Size(136, 18)
        Me.lbl1kTime_result.TabIndex = 4
        Me.lbl1kTime_result.Text = "xHH mm ss"
        '
        'lbl1kcharTime_result
        '
        Me.lbl1kcharTime_result.BackColor = System.Drawing.Color.White
        Me.lbl1kcharTime_result.Enabled = False
        Me.lbl1kcharTime_result.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kcharTime_result.Location = New System.Drawing.Point(608, 88)
        Me.lbl1kcharTime_result.MaxLength = 1
        Me.lbl1kcharTime_result.Name = "lbl1kcharTime_result"
        Me.lbl1kcharTime_result.Size = New System.Drawing.Size(16, 22)
        Me.lbl1kcharTime_result.TabIndex = 5
        Me.lbl1kcharTime_result.Text = ":"
        '
        'lbl1kchartime
        '
        Me.lbl1kchartime.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kchartime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kchartime.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kchartime.Location = New System.Drawing.Point(448, 90)
        Me.lbl1kchartime.Name = "lbl1kchartime"
        Me.lbl1kchartime.Size = New System.Drawing.Size(160, 18)
        Me.lbl1kchartime.TabIndex = 35
        Me.lbl1kchartime.Text = "xTrennzeichen"
        Me.lbl1kchartime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1kTime
        '
        Me.lbl1kTime.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kTime.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kTime.Location = New System.Drawing.Point(176, 90)
        Me.lbl1kTime.Name = "lbl1kTime"
        Me.lbl1kTime.Size = New System.Drawing.Size(104, 16)
        Me.lbl1kTime.TabIndex = 34
        Me.lbl1kTime.Text = "xZeitformat"
        '
        'lbl1kchardata
        '
        Me.lbl1kchardata.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kchardata.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kchardata.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kchardata.Location = New System.Drawing.Point(448, 66)
        Me.lbl1kchardata.Name = "lbl1kchardata"
        Me.lbl1kchardata.Size = New System.Drawing.Size(160, 18)
        Me.lbl1kchardata.TabIndex = 32
        Me.lbl1kchardata.Text = "xTrennzeichen"
        Me.lbl1kchardata.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb1kData
        '
        Me.cmb1kData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb1kData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb1kData.Items.AddRange(New Object() {"xdd mm yyyy", "xmm dd yyyy", "xyyyy mm dd"})
        Me.cmb1kData.Location = New System.Drawing.Point(288, 64)
        Me.cmb1kData.Name = "cmb1kData"
        Me.cmb1kData.Size = New System.Drawing.Size(136, 22)
        Me.cmb1kData.TabIndex = 2
        '
        'LLbl1kLanguage
        '
        Me.LLbl1kLanguage.BackColor = System.Drawing.Color.Transparent
        Me.LLbl1kLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLbl1kLanguage.Location = New System.Drawing.Point(288, 32)
        Me.LLbl1kLanguage.Name = "LLbl1kLanguage"
        Me.LLbl1kLanguage.Size = New System.Drawing.Size(119, 18)
        Me.LLbl1kLanguage.TabIndex = 102
        Me.LLbl1kLanguage.TabStop = True
        Me.LLbl1kLanguage.Text = "xSprachdatei laden"
        '
        'lbl1kData
        '
        Me.lbl1kData.BackColor = System.Drawing.Color.Transparent
        Me.lbl1kData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1kData.ForeColor = System.Drawing.Color.Navy
        Me.lbl1kData.Location = New System.Drawing.Point(176, 66)
        Me.lbl1kData.Name = "lbl1kData"
        Me.lbl1kData.Size = New System.Drawing.Size(112, 16)
        Me.lbl1kData.TabIndex = 29
        Me.lbl1kData.Text = "xDatumsformat"
        '
        'lbl1klanquage
        '
        Me.lbl1klanquage.BackColor = System.Drawing.Color.Transparent
        Me.lbl1klanquage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1klanquage.ForeColor = System.Drawing.Color.Navy
        Me.lbl1klanquage.Location = New System.Drawing.Point(176, 32)
        Me.lbl1klanquage.Name = "lbl1klanquage"
        Me.lbl1klanquage.Size = New System.Drawing.Size(96, 16)
        Me.lbl1klanquage.TabIndex = 28
        Me.lbl1klanquage.Text = "xSprache"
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
        Me.Panel1j.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1j.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1j.Controls.Add(Me.ckbEnableLowBattAlert)
        Me.Panel1j.Controls.Add(Me.ckbEnablePowerSupplyAlert)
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
        Me.Panel1j.Location = New System.Drawing.Point(163, 0)
        Me.Panel1j.Name = "Panel1j"
        Me.Panel1j.Size = New System.Drawing.Size(501, 289)
        Me.Panel1j.TabIndex = 41
        '
        'ckbEnableLowBattAlert
        '
        Me.ckbEnableLowBattAlert.BackColor = System.Drawing.Color.Transparent
        Me.ckbEnableLowBattAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbEnableLowBattAlert.ForeColor = System.Drawing.Color.Navy
        Me.ckbEnableLowBattAlert.Location = New System.Drawing.Point(24, 238)
        Me.ckbEnableLowBattAlert.Name = "ckbEnableLowBattAlert"
        Me.ckbEnableLowBattAlert.Size = New System.Drawing.Size(456, 20)
        Me.ckbEnableLowBattAlert.TabIndex = 100
        Me.ckbEnableLowBattAlert.Text = "$Alarm auslösen bei LowBatt"
        Me.ckbEnableLowBattAlert.UseVisualStyleBackColor = False
        '
        'ckbEnablePowerSupplyAlert
        '
        Me.ckbEnablePowerSupplyAlert.BackColor = System.Drawing.Color.Transparent
        Me.ckbEnablePowerSupplyAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbEnablePowerSupplyAlert.ForeColor = System.Drawing.Color.Navy
        Me.ckbEnablePowerSupplyAlert.Location = New System.Drawing.Point(24, 256)
        Me.ckbEnablePowerSupplyAlert.Name = "ckbEnablePowerSupplyAlert"
        Me.ckbEnablePowerSupplyAlert.Size = New System.Drawing.Size(456, 20)
        Me.ckbEnablePowerSupplyAlert.TabIndex = 99
        Me.ckbEnablePowerSupplyAlert.Text = "$Alarm auslösen wenn Externe Versorung fehlt"
        Me.ckbEnablePowerSupplyAlert.UseVisualStyleBackColor = False
        '
        'lbl1jExPower_answere
        '
        Me.lbl1jExPower_answere.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jExPower_answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jExPower_answere.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jExPower_answere.Location = New System.Drawing.Point(168, 96)
        Me.lbl1jExPower_answere.Name = "lbl1jExPower_answere"
        Me.lbl1jExPower_answere.Size = New System.Drawing.Size(320, 16)
        Me.lbl1jExPower_answere.TabIndex = 65
        Me.lbl1jExPower_answere.Text = "xangeschlossen"
        '
        'lbl1jExPower
        '
        Me.lbl1jExPower.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jExPower.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jExPower.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jExPower.Location = New System.Drawing.Point(16, 96)
        Me.lbl1jExPower.Name = "lbl1jExPower"
        Me.lbl1jExPower.Size = New System.Drawing.Size(152, 16)
        Me.lbl1jExPower.TabIndex = 64
        Me.lbl1jExPower.Text = "xExterne Versorgung:"
        '
        'lbl1j0
        '
        Me.lbl1j0.BackColor = System.Drawing.Color.Transparent
        Me.lbl1j0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1j0.ForeColor = System.Drawing.Color.Navy
        Me.lbl1j0.Location = New System.Drawing.Point(16, 152)
        Me.lbl1j0.Name = "lbl1j0"
        Me.lbl1j0.Size = New System.Drawing.Size(24, 16)
        Me.lbl1j0.TabIndex = 62
        Me.lbl1j0.Text = "0%"
        '
        'lblVis1j
        '
        Me.lblVis1j.BackColor = System.Drawing.Color.Transparent
        Me.lblVis1j.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVis1j.ForeColor = System.Drawing.Color.Navy
        Me.lblVis1j.Location = New System.Drawing.Point(16, 136)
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
        Me.CBx1j.Location = New System.Drawing.Point(168, 72)
        Me.CBx1j.Name = "CBx1j"
        Me.CBx1j.Size = New System.Drawing.Size(104, 22)
        Me.CBx1j.TabIndex = 1
        '
        'PBar1j
        '
        Me.PBar1j.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.PBar1j.Location = New System.Drawing.Point(40, 152)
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
        Me.lbl1jPower.Location = New System.Drawing.Point(16, 72)
        Me.lbl1jPower.Name = "lbl1jPower"
        Me.lbl1jPower.Size = New System.Drawing.Size(152, 18)
        Me.lbl1jPower.TabIndex = 55
        Me.lbl1jPower.Text = "xInterne Versorgung:"
        '
        'lbl1jTitle
        '
        Me.lbl1jTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1jTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1jTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1jTitle.Location = New System.Drawing.Point(16, 8)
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
        Me.lbl1j100.Location = New System.Drawing.Point(296, 152)
        Me.lbl1j100.Name = "lbl1j100"
        Me.lbl1j100.Size = New System.Drawing.Size(40, 16)
        Me.lbl1j100.TabIndex = 63
        Me.lbl1j100.Text = "100%"
        '
        'Panel1i
        '
        Me.Panel1i.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1i.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1i.Controls.Add(Me.lblMaxLogFiles)
        Me.Panel1i.Controls.Add(Me.txtMaxLogFiles)
        Me.Panel1i.Controls.Add(Me.ckbDeleteOldFiles)
        Me.Panel1i.Controls.Add(Me.ckbEnableFlashAlert)
        Me.Panel1i.Controls.Add(Me.RBt1i2)
        Me.Panel1i.Controls.Add(Me.RBt1i1)
        Me.Panel1i.Controls.Add(Me.lbl_InfoRBt1i1)
        Me.Panel1i.Controls.Add(Me.lbl1iMem_rest_result)
        Me.Panel1i.Controls.Add(Me.lbl1iModTitle)
        Me.Panel1i.Controls.Add(Me.lblMem100)
        Me.Panel1i.Controls.Add(Me.lblMem0)
        Me.Panel1i.Controls.Add(Me.lblMemVis)
        Me.Panel1i.Controls.Add(Me.PBar1i)
        Me.Panel1i.Controls.Add(Me.lbl1iMem_result)
        Me.Panel1i.Controls.Add(Me.lbl1iMemMAX_result)
        Me.Panel1i.Controls.Add(Me.lbl1iSerieNr_Answere)
        Me.Panel1i.Controls.Add(Me.lbl1iName_SerieNr)
        Me.Panel1i.Controls.Add(Me.lbl1iMem_rest)
        Me.Panel1i.Controls.Add(Me.lbl1iMem)
        Me.Panel1i.Controls.Add(Me.lbl1iMemMAX)
        Me.Panel1i.Controls.Add(Me.lbl1iTitle)
        Me.Panel1i.Controls.Add(Me.lbl_InfoRBt1i2)
        Me.Panel1i.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1i.Location = New System.Drawing.Point(0, 0)
        Me.Panel1i.Name = "Panel1i"
        Me.Panel1i.Size = New System.Drawing.Size(664, 345)
        Me.Panel1i.TabIndex = 40
        '
        'lblMaxLogFiles
        '
        Me.lblMaxLogFiles.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxLogFiles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLogFiles.ForeColor = System.Drawing.Color.Navy
        Me.lblMaxLogFiles.Location = New System.Drawing.Point(504, 272)
        Me.lblMaxLogFiles.Name = "lblMaxLogFiles"
        Me.lblMaxLogFiles.Size = New System.Drawing.Size(152, 20)
        Me.lblMaxLogFiles.TabIndex = 101
        Me.lblMaxLogFiles.Text = "$Dateien behalten"
        Me.lblMaxLogFiles.Visible = False
        '
        'txtMaxLogFiles
        '
        Me.txtMaxLogFiles.Location = New System.Drawing.Point(472, 272)
        Me.txtMaxLogFiles.MaxLength = 3
        Me.txtMaxLogFiles.Name = "txtMaxLogFiles"
        Me.txtMaxLogFiles.Size = New System.Drawing.Size(32, 20)
        Me.txtMaxLogFiles.TabIndex = 100
        Me.txtMaxLogFiles.Text = "4"
        Me.txtMaxLogFiles.Visible = False
        '
        'ckbDeleteOldFiles
        '
        Me.ckbDeleteOldFiles.BackColor = System.Drawing.Color.Transparent
        Me.ckbDeleteOldFiles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbDeleteOldFiles.ForeColor = System.Drawing.Color.Navy
        Me.ckbDeleteOldFiles.Location = New System.Drawing.Point(176, 274)
        Me.ckbDeleteOldFiles.Name = "ckbDeleteOldFiles"
        Me.ckbDeleteOldFiles.Size = New System.Drawing.Size(296, 20)
        Me.ckbDeleteOldFiles.TabIndex = 99
        Me.ckbDeleteOldFiles.Text = "$Alte Loggdateien löschen"
        Me.ckbDeleteOldFiles.UseVisualStyleBackColor = False
        '
        'ckbEnableFlashAlert
        '
        Me.ckbEnableFlashAlert.BackColor = System.Drawing.Color.Transparent
        Me.ckbEnableFlashAlert.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbEnableFlashAlert.ForeColor = System.Drawing.Color.Navy
        Me.ckbEnableFlashAlert.Location = New System.Drawing.Point(176, 256)
        Me.ckbEnableFlashAlert.Name = "ckbEnableFlashAlert"
        Me.ckbEnableFlashAlert.Size = New System.Drawing.Size(480, 20)
        Me.ckbEnableFlashAlert.TabIndex = 98
        Me.ckbEnableFlashAlert.Text = "$Alarm auslösen bei Flashkarte fehler"
        Me.ckbEnableFlashAlert.UseVisualStyleBackColor = False
        '
        'RBt1i2
        '
        Me.RBt1i2.BackColor = System.Drawing.Color.Transparent
        Me.RBt1i2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBt1i2.ForeColor = System.Drawing.Color.Navy
        Me.RBt1i2.Location = New System.Drawing.Point(176, 216)
        Me.RBt1i2.Name = "RBt1i2"
        Me.RBt1i2.Size = New System.Drawing.Size(480, 20)
        Me.RBt1i2.TabIndex = 2
        Me.RBt1i2.Text = "gSpeichern  in Binär Datei"
        Me.RBt1i2.UseVisualStyleBackColor = False
        '
        'RBt1i1
        '
        Me.RBt1i1.BackColor = System.Drawing.Color.Transparent
        Me.RBt1i1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBt1i1.ForeColor = System.Drawing.Color.Navy
        Me.RBt1i1.Location = New System.Drawing.Point(176, 184)
        Me.RBt1i1.Name = "RBt1i1"
        Me.RBt1i1.Size = New System.Drawing.Size(480, 20)
        Me.RBt1i1.TabIndex = 1
        Me.RBt1i1.Text = "gSpeichern  in Textdatei"
        Me.RBt1i1.UseVisualStyleBackColor = False
        '
        'lbl_InfoRBt1i1
        '
        Me.lbl_InfoRBt1i1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_InfoRBt1i1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoRBt1i1.ForeColor = System.Drawing.Color.Navy
        Me.lbl_InfoRBt1i1.Location = New System.Drawing.Point(192, 202)
        Me.lbl_InfoRBt1i1.Name = "lbl_InfoRBt1i1"
        Me.lbl_InfoRBt1i1.Size = New System.Drawing.Size(464, 18)
        Me.lbl_InfoRBt1i1.TabIndex = 69
        Me.lbl_InfoRBt1i1.Text = "xUngeschützer Modus. Textdatei kann mit jedem Editor bearbeited werden"
        '
        'lbl1iMem_rest_result
        '
        Me.lbl1iMem_rest_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMem_rest_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMem_rest_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMem_rest_result.Location = New System.Drawing.Point(368, 88)
        Me.lbl1iMem_rest_result.Name = "lbl1iMem_rest_result"
        Me.lbl1iMem_rest_result.Size = New System.Drawing.Size(264, 18)
        Me.lbl1iMem_rest_result.TabIndex = 40
        Me.lbl1iMem_rest_result.Text = "xxxxxxxxxxxxxxxxx"
        '
        'lbl1iModTitle
        '
        Me.lbl1iModTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iModTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iModTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iModTitle.Location = New System.Drawing.Point(176, 168)
        Me.lbl1iModTitle.Name = "lbl1iModTitle"
        Me.lbl1iModTitle.Size = New System.Drawing.Size(480, 16)
        Me.lbl1iModTitle.TabIndex = 68
        Me.lbl1iModTitle.Text = "$Speichermodus beim Aufzeichen"
        '
        'lblMem100
        '
        Me.lblMem100.BackColor = System.Drawing.Color.Transparent
        Me.lblMem100.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMem100.ForeColor = System.Drawing.Color.Navy
        Me.lblMem100.Location = New System.Drawing.Point(448, 128)
        Me.lblMem100.Name = "lblMem100"
        Me.lblMem100.Size = New System.Drawing.Size(40, 16)
        Me.lblMem100.TabIndex = 67
        Me.lblMem100.Text = "100%"
        '
        'lblMem0
        '
        Me.lblMem0.BackColor = System.Drawing.Color.Transparent
        Me.lblMem0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMem0.ForeColor = System.Drawing.Color.Navy
        Me.lblMem0.Location = New System.Drawing.Point(176, 128)
        Me.lblMem0.Name = "lblMem0"
        Me.lblMem0.Size = New System.Drawing.Size(24, 16)
        Me.lblMem0.TabIndex = 66
        Me.lblMem0.Text = "0%"
        '
        'lblMemVis
        '
        Me.lblMemVis.BackColor = System.Drawing.Color.Transparent
        Me.lblMemVis.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemVis.ForeColor = System.Drawing.Color.Navy
        Me.lblMemVis.Location = New System.Drawing.Point(200, 112)
        Me.lblMemVis.Name = "lblMemVis"
        Me.lblMemVis.Size = New System.Drawing.Size(336, 16)
        Me.lblMemVis.TabIndex = 65
        Me.lblMemVis.Text = "xBelegter Speicher"
        '
        'PBar1i
        '
        Me.PBar1i.AccessibleRole = System.Windows.Forms.AccessibleRole.Document
        Me.PBar1i.Location = New System.Drawing.Point(200, 128)
        Me.PBar1i.Name = "PBar1i"
        Me.PBar1i.Size = New System.Drawing.Size(248, 16)
        Me.PBar1i.Step = 200
        Me.PBar1i.TabIndex = 64
        '
        'lbl1iMem_result
        '
        Me.lbl1iMem_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMem_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMem_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMem_result.Location = New System.Drawing.Point(368, 72)
        Me.lbl1iMem_result.Name = "lbl1iMem_result"
        Me.lbl1iMem_result.Size = New System.Drawing.Size(264, 18)
        Me.lbl1iMem_result.TabIndex = 39
        Me.lbl1iMem_result.Text = "xxxxxxxxxxxxxxxxx"
        '
        'lbl1iMemMAX_result
        '
        Me.lbl1iMemMAX_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMemMAX_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMemMAX_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMemMAX_result.Location = New System.Drawing.Point(368, 56)
        Me.lbl1iMemMAX_result.Name = "lbl1iMemMAX_result"
        Me.lbl1iMemMAX_result.Size = New System.Drawing.Size(264, 18)
        Me.lbl1iMemMAX_result.TabIndex = 38
        Me.lbl1iMemMAX_result.Text = "xxxxxxxxxxxxxxxxx"
        '
        'lbl1iSerieNr_Answere
        '
        Me.lbl1iSerieNr_Answere.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iSerieNr_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iSerieNr_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iSerieNr_Answere.Location = New System.Drawing.Point(368, 32)
        Me.lbl1iSerieNr_Answere.Name = "lbl1iSerieNr_Answere"
        Me.lbl1iSerieNr_Answere.Size = New System.Drawing.Size(264, 18)
        Me.lbl1iSerieNr_Answere.TabIndex = 37
        Me.lbl1iSerieNr_Answere.Text = "xxxxxxxxxxxxxxxxx"
        '
        'lbl1iName_SerieNr
        '
        Me.lbl1iName_SerieNr.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iName_SerieNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iName_SerieNr.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iName_SerieNr.Location = New System.Drawing.Point(176, 32)
        Me.lbl1iName_SerieNr.Name = "lbl1iName_SerieNr"
        Me.lbl1iName_SerieNr.Size = New System.Drawing.Size(176, 16)
        Me.lbl1iName_SerieNr.TabIndex = 33
        Me.lbl1iName_SerieNr.Text = "xSerienummer"
        '
        'lbl1iMem_rest
        '
        Me.lbl1iMem_rest.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMem_rest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMem_rest.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMem_rest.Location = New System.Drawing.Point(176, 88)
        Me.lbl1iMem_rest.Name = "lbl1iMem_rest"
        Me.lbl1iMem_rest.Size = New System.Drawing.Size(176, 16)
        Me.lbl1iMem_rest.TabIndex = 31
        Me.lbl1iMem_rest.Text = "xFreier Speicher"
        '
        'lbl1iMem
        '
        Me.lbl1iMem.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMem.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMem.Location = New System.Drawing.Point(176, 72)
        Me.lbl1iMem.Name = "lbl1iMem"
        Me.lbl1iMem.Size = New System.Drawing.Size(176, 16)
        Me.lbl1iMem.TabIndex = 30
        Me.lbl1iMem.Text = "xBelegter Speicher"
        '
        'lbl1iMemMAX
        '
        Me.lbl1iMemMAX.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iMemMAX.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iMemMAX.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iMemMAX.Location = New System.Drawing.Point(176, 56)
        Me.lbl1iMemMAX.Name = "lbl1iMemMAX"
        Me.lbl1iMemMAX.Size = New System.Drawing.Size(176, 16)
        Me.lbl1iMemMAX.TabIndex = 29
        Me.lbl1iMemMAX.Text = "xSpeicherkapazität"
        '
        'lbl1iTitle
        '
        Me.lbl1iTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl1iTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1iTitle.ForeColor = System.Drawing.Color.Navy
        Me.lbl1iTitle.Location = New System.Drawing.Point(176, 8)
        Me.lbl1iTitle.Name = "lbl1iTitle"
        Me.lbl1iTitle.Size = New System.Drawing.Size(480, 24)
        Me.lbl1iTitle.TabIndex = 28
        Me.lbl1iTitle.Text = "xi Speicher [nicht vorhanden]"
        '
        'lbl_InfoRBt1i2
        '
        Me.lbl_InfoRBt1i2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_InfoRBt1i2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfoRBt1i2.ForeColor = System.Drawing.Color.Navy
        Me.lbl_InfoRBt1i2.Location = New System.Drawing.Point(192, 234)
        Me.lbl_InfoRBt1i2.Name = "lbl_InfoRBt1i2"
        Me.lbl_InfoRBt1i2.Size = New System.Drawing.Size(464, 18)
        Me.lbl_InfoRBt1i2.TabIndex = 70
        Me.lbl_InfoRBt1i2.Text = "xGeschützer Modus. Datei ist nur via HW4 lesbar"
        '
        'Panel1h
        '
        Me.Panel1h.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1h.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1h.Controls.Add(Me.Lbl1h_Title)
        Me.Panel1h.Controls.Add(Me.GrpBF2)
        Me.Panel1h.Controls.Add(Me.GrpBF3)
        Me.Panel1h.Controls.Add(Me.GrpBF1)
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
        Me.GrpBF2.Location = New System.Drawing.Point(176, 24)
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
        Me.TxFName_2.TabIndex = 0
        '
        'lblFName_2
        '
        Me.lblFName_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFName_2.Location = New System.Drawing.Point(16, 66)
        Me.lblFName_2.Name = "lblFName_2"
        Me.lblFName_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFName_2.TabIndex = 105
        Me.lblFName_2.Text = "xFühler Name"
        '
        'lblFjus_2
        '
        Me.lblFjus_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_2.Location = New System.Drawing.Point(16, 40)
        Me.lblFjus_2.Name = "lblFjus_2"
        Me.lblFjus_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFjus_2.TabIndex = 80
        Me.lblFjus_2.Text = "xletzte Justierung"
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
        'LblLo_2
        '
        Me.LblLo_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLo_2.ForeColor = System.Drawing.Color.Navy
        Me.LblLo_2.Location = New System.Drawing.Point(152, 160)
        Me.LblLo_2.Name = "LblLo_2"
        Me.LblLo_2.Size = New System.Drawing.Size(72, 16)
        Me.LblLo_2.TabIndex = 101
        Me.LblLo_2.Text = "xLo-Alarm"
        '
        'lbl_Hi_2
        '
        Me.lbl_Hi_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hi_2.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Hi_2.Location = New System.Drawing.Point(232, 160)
        Me.lbl_Hi_2.Name = "lbl_Hi_2"
        Me.lbl_Hi_2.Size = New System.Drawing.Size(72, 16)
        Me.lbl_Hi_2.TabIndex = 100
        Me.lbl_Hi_2.Text = "xHi-Alarm"
        '
        'lblHy_2
        '
        Me.lblHy_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHy_2.ForeColor = System.Drawing.Color.Navy
        Me.lblHy_2.Location = New System.Drawing.Point(312, 160)
        Me.lblHy_2.Name = "lblHy_2"
        Me.lblHy_2.Size = New System.Drawing.Size(72, 16)
        Me.lblHy_2.TabIndex = 99
        Me.lblHy_2.Text = "xHysterese"
        '
        'CBxC_2
        '
        Me.CBxC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxC_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxC_2.Location = New System.Drawing.Point(24, 224)
        Me.CBxC_2.Name = "CBxC_2"
        Me.CBxC_2.Size = New System.Drawing.Size(112, 20)
        Me.CBxC_2.TabIndex = 12
        Me.CBxC_2.Text = "xBerechnung"
        '
        'CBxT_2
        '
        Me.CBxT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_2.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_2.Name = "CBxT_2"
        Me.CBxT_2.Size = New System.Drawing.Size(112, 20)
        Me.CBxT_2.TabIndex = 8
        Me.CBxT_2.Text = "xTemperatur"
        '
        'CBxH_2
        '
        Me.CBxH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_2.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_2.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_2.Name = "CBxH_2"
        Me.CBxH_2.Size = New System.Drawing.Size(112, 20)
        Me.CBxH_2.TabIndex = 4
        Me.CBxH_2.Text = "xFeuchte"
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
        'TxBHyT_2
        '
        Me.TxBHyT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyT_2.Location = New System.Drawing.Point(312, 200)
        Me.TxBHyT_2.MaxLength = 4
        Me.TxBHyT_2.Name = "TxBHyT_2"
        Me.TxBHyT_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyT_2.TabIndex = 11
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
        'TxBHC_2
        '
        Me.TxBHC_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHC_2.Location = New System.Drawing.Point(232, 224)
        Me.TxBHC_2.MaxLength = 6
        Me.TxBHC_2.Name = "TxBHC_2"
        Me.TxBHC_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHC_2.TabIndex = 14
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
        'TxBHH_2
        '
        Me.TxBHH_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHH_2.Location = New System.Drawing.Point(232, 176)
        Me.TxBHH_2.MaxLength = 6
        Me.TxBHH_2.Name = "TxBHH_2"
        Me.TxBHH_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBHH_2.TabIndex = 6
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
        'TxBLT_2
        '
        Me.TxBLT_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLT_2.Location = New System.Drawing.Point(152, 200)
        Me.TxBLT_2.MaxLength = 6
        Me.TxBLT_2.Name = "TxBLT_2"
        Me.TxBLT_2.Size = New System.Drawing.Size(56, 22)
        Me.TxBLT_2.TabIndex = 9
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
        'lblFPress_2
        '
        Me.lblFPress_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPress_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFPress_2.Location = New System.Drawing.Point(16, 112)
        Me.lblFPress_2.Name = "lblFPress_2"
        Me.lblFPress_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFPress_2.TabIndex = 86
        Me.lblFPress_2.Text = "xDruck"
        '
        'lblFCalc_2
        '
        Me.lblFCalc_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCalc_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFCalc_2.Location = New System.Drawing.Point(16, 88)
        Me.lblFCalc_2.Name = "lblFCalc_2"
        Me.lblFCalc_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFCalc_2.TabIndex = 85
        Me.lblFCalc_2.Text = "xBerechnung"
        '
        'CBxPress_2
        '
        Me.CBxPress_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxPress_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_2.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_2.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_2.Name = "CBxPress_2"
        Me.CBxPress_2.Size = New System.Drawing.Size(232, 24)
        Me.CBxPress_2.TabIndex = 2
        '
        'CBxCalc_2
        '
        Me.CBxCalc_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxCalc_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxCalc_2.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.CBxCalc_2.Location = New System.Drawing.Point(152, 88)
        Me.CBxCalc_2.Name = "CBxCalc_2"
        Me.CBxCalc_2.Size = New System.Drawing.Size(232, 24)
        Me.CBxCalc_2.TabIndex = 1
        '
        'TxBKonst_2
        '
        Me.TxBKonst_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_2.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_2.MaxLength = 8
        Me.TxBKonst_2.Name = "TxBKonst_2"
        Me.TxBKonst_2.Size = New System.Drawing.Size(70, 21)
        Me.TxBKonst_2.TabIndex = 3
        '
        'lblFjus_2_Answere
        '
        Me.lblFjus_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_2_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_2_Answere.Name = "lblFjus_2_Answere"
        Me.lblFjus_2_Answere.Size = New System.Drawing.Size(208, 18)
        Me.lblFjus_2_Answere.TabIndex = 81
        Me.lblFjus_2_Answere.Text = "x25.11.2002"
        '
        'lblFSnr_2_Answere
        '
        Me.lblFSnr_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_2_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_2_Answere.Name = "lblFSnr_2_Answere"
        Me.lblFSnr_2_Answere.Size = New System.Drawing.Size(208, 18)
        Me.lblFSnr_2_Answere.TabIndex = 79
        Me.lblFSnr_2_Answere.Text = "x124569 / 2.0c"
        '
        'lblFSnr_2
        '
        Me.lblFSnr_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_2.Location = New System.Drawing.Point(16, 24)
        Me.lblFSnr_2.Name = "lblFSnr_2"
        Me.lblFSnr_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFSnr_2.TabIndex = 78
        Me.lblFSnr_2.Text = "xSNR / Version"
        '
        'lblFtype_2_Answere
        '
        Me.lblFtype_2_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_2_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_2_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_2_Answere.Name = "lblFtype_2_Answere"
        Me.lblFtype_2_Answere.Size = New System.Drawing.Size(208, 18)
        Me.lblFtype_2_Answere.TabIndex = 77
        Me.lblFtype_2_Answere.Text = "xHygroClip"
        '
        'lblFtype_2
        '
        Me.lblFtype_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_2.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_2.Location = New System.Drawing.Point(16, 8)
        Me.lblFtype_2.Name = "lblFtype_2"
        Me.lblFtype_2.Size = New System.Drawing.Size(128, 16)
        Me.lblFtype_2.TabIndex = 76
        Me.lblFtype_2.Text = "xFühlertype"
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
        Me.GrpBF3.Location = New System.Drawing.Point(176, 24)
        Me.GrpBF3.Name = "GrpBF3"
        Me.GrpBF3.Size = New System.Drawing.Size(400, 256)
        Me.GrpBF3.TabIndex = 33
        Me.GrpBF3.TabStop = False
        '
        'TxFName_3
        '
        Me.TxFName_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxFName_3.Location = New System.Drawing.Point(152, 64)
        Me.TxFName_3.MaxLength = 12
        Me.TxFName_3.Name = "TxFName_3"
        Me.TxFName_3.Size = New System.Drawing.Size(216, 22)
        Me.TxFName_3.TabIndex = 0
        '
        'lblFName_3
        '
        Me.lblFName_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFName_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFName_3.Location = New System.Drawing.Point(16, 66)
        Me.lblFName_3.Name = "lblFName_3"
        Me.lblFName_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFName_3.TabIndex = 103
        Me.lblFName_3.Text = "xFühler Name"
        '
        'lblFConst_3
        '
        Me.lblFConst_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFConst_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFConst_3.Location = New System.Drawing.Point(16, 136)
        Me.lblFConst_3.Name = "lblFConst_3"
        Me.lblFConst_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFConst_3.TabIndex = 102
        Me.lblFConst_3.Text = "xDruck Konstante"
        '
        'LblLo_3
        '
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
        Me.CBxC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxC_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxC_3.Location = New System.Drawing.Point(24, 224)
        Me.CBxC_3.Name = "CBxC_3"
        Me.CBxC_3.Size = New System.Drawing.Size(112, 20)
        Me.CBxC_3.TabIndex = 12
        Me.CBxC_3.Text = "xBerechnung"
        '
        'CBxT_3
        '
        Me.CBxT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_3.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_3.Name = "CBxT_3"
        Me.CBxT_3.Size = New System.Drawing.Size(112, 20)
        Me.CBxT_3.TabIndex = 8
        Me.CBxT_3.Text = "xTemperatur"
        '
        'CBxH_3
        '
        Me.CBxH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_3.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_3.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_3.Name = "CBxH_3"
        Me.CBxH_3.Size = New System.Drawing.Size(112, 20)
        Me.CBxH_3.TabIndex = 4
        Me.CBxH_3.Text = "yFeuchte"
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
        'TxBHyT_3
        '
        Me.TxBHyT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHyT_3.Location = New System.Drawing.Point(312, 200)
        Me.TxBHyT_3.MaxLength = 4
        Me.TxBHyT_3.Name = "TxBHyT_3"
        Me.TxBHyT_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHyT_3.TabIndex = 11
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
        'TxBHC_3
        '
        Me.TxBHC_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHC_3.Location = New System.Drawing.Point(232, 224)
        Me.TxBHC_3.MaxLength = 6
        Me.TxBHC_3.Name = "TxBHC_3"
        Me.TxBHC_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHC_3.TabIndex = 14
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
        'TxBHH_3
        '
        Me.TxBHH_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBHH_3.Location = New System.Drawing.Point(232, 176)
        Me.TxBHH_3.MaxLength = 6
        Me.TxBHH_3.Name = "TxBHH_3"
        Me.TxBHH_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBHH_3.TabIndex = 6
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
        'TxBLT_3
        '
        Me.TxBLT_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBLT_3.Location = New System.Drawing.Point(152, 200)
        Me.TxBLT_3.MaxLength = 6
        Me.TxBLT_3.Name = "TxBLT_3"
        Me.TxBLT_3.Size = New System.Drawing.Size(56, 22)
        Me.TxBLT_3.TabIndex = 9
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
        'lblFPress_3
        '
        Me.lblFPress_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFPress_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFPress_3.Location = New System.Drawing.Point(16, 112)
        Me.lblFPress_3.Name = "lblFPress_3"
        Me.lblFPress_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFPress_3.TabIndex = 86
        Me.lblFPress_3.Text = "xDruck"
        '
        'lblFCalc_3
        '
        Me.lblFCalc_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFCalc_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFCalc_3.Location = New System.Drawing.Point(16, 88)
        Me.lblFCalc_3.Name = "lblFCalc_3"
        Me.lblFCalc_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFCalc_3.TabIndex = 85
        Me.lblFCalc_3.Text = "xBerechnung"
        '
        'CBxPress_3
        '
        Me.CBxPress_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxPress_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_3.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_3.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_3.Name = "CBxPress_3"
        Me.CBxPress_3.Size = New System.Drawing.Size(232, 24)
        Me.CBxPress_3.TabIndex = 2
        '
        'CBxCalc_3
        '
        Me.CBxCalc_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxCalc_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxCalc_3.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.CBxCalc_3.Location = New System.Drawing.Point(152, 88)
        Me.CBxCalc_3.Name = "CBxCalc_3"
        Me.CBxCalc_3.Size = New System.Drawing.Size(232, 24)
        Me.CBxCalc_3.TabIndex = 1
        '
        'TxBKonst_3
        '
        Me.TxBKonst_3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_3.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_3.MaxLength = 8
        Me.TxBKonst_3.Name = "TxBKonst_3"
        Me.TxBKonst_3.Size = New System.Drawing.Size(70, 21)
        Me.TxBKonst_3.TabIndex = 3
        '
        'lblFjus_3_Answere
        '
        Me.lblFjus_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_3_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_3_Answere.Name = "lblFjus_3_Answere"
        Me.lblFjus_3_Answere.Size = New System.Drawing.Size(208, 18)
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
        'lblFSnr_3_Answere
        '
        Me.lblFSnr_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_3_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_3_Answere.Name = "lblFSnr_3_Answere"
        Me.lblFSnr_3_Answere.Size = New System.Drawing.Size(208, 18)
        Me.lblFSnr_3_Answere.TabIndex = 79
        Me.lblFSnr_3_Answere.Text = "x124569 / 2.0c"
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
        'lblFtype_3_Answere
        '
        Me.lblFtype_3_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_3_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_3_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_3_Answere.Name = "lblFtype_3_Answere"
        Me.lblFtype_3_Answere.Size = New System.Drawing.Size(208, 18)
        Me.lblFtype_3_Answere.TabIndex = 77
        Me.lblFtype_3_Answere.Text = "xHygroClip"
        '
        'lblFtype_3
        '
        Me.lblFtype_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_3.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_3.Location = New System.Drawing.Point(16, 8)
        Me.lblFtype_3.Name = "lblFtype_3"
        Me.lblFtype_3.Size = New System.Drawing.Size(128, 16)
        Me.lblFtype_3.TabIndex = 76
        Me.lblFtype_3.Text = "xFühlertype"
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
        Me.GrpBF1.Controls.Add(Me.CBxCalc_1)
        Me.GrpBF1.Controls.Add(Me.TxBKonst_1)
        Me.GrpBF1.Controls.Add(Me.lblFjus_1)
        Me.GrpBF1.Controls.Add(Me.lblFSnr_1_Answere)
        Me.GrpBF1.Controls.Add(Me.lblFSnr_1)
        Me.GrpBF1.Controls.Add(Me.lblFtype_1_Answere)
        Me.GrpBF1.Controls.Add(Me.lblFtype_1)
        Me.GrpBF1.Controls.Add(Me.lblFjus_1_Answere)
        Me.GrpBF1.Location = New System.Drawing.Point(176, 24)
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
        Me.TxFName_1.TabIndex = 0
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
        Me.LblLo_1.Size = New System.Drawing.Size(72, 16)
        Me.LblLo_1.TabIndex = 101
        Me.LblLo_1.Text = "xLo-Alarm"
        '
        'lbl_Hi_1
        '
        Me.lbl_Hi_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hi_1.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Hi_1.Location = New System.Drawing.Point(232, 160)
        Me.lbl_Hi_1.Name = "lbl_Hi_1"
        Me.lbl_Hi_1.Size = New System.Drawing.Size(72, 16)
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
        Me.CBxC_1.Size = New System.Drawing.Size(112, 20)
        Me.CBxC_1.TabIndex = 12
        Me.CBxC_1.Text = "xBerechnung"
        '
        'CBxT_1
        '
        Me.CBxT_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxT_1.ForeColor = System.Drawing.Color.Navy
        Me.CBxT_1.Location = New System.Drawing.Point(24, 200)
        Me.CBxT_1.Name = "CBxT_1"
        Me.CBxT_1.Size = New System.Drawing.Size(112, 20)
        Me.CBxT_1.TabIndex = 8
        Me.CBxT_1.Text = "xTemperatur"
        '
        'CBxH_1
        '
        Me.CBxH_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxH_1.ForeColor = System.Drawing.Color.Navy
        Me.CBxH_1.Location = New System.Drawing.Point(24, 176)
        Me.CBxH_1.Name = "CBxH_1"
        Me.CBxH_1.Size = New System.Drawing.Size(112, 20)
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
        Me.CBxPress_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxPress_1.Items.AddRange(New Object() {"xKonstante verwenden", "xADC-Option Kanal 1", "xADC-Option Kanal 2", "xADC-Option Kanal 3", "xADC-Option Kanal 4"})
        Me.CBxPress_1.Location = New System.Drawing.Point(152, 112)
        Me.CBxPress_1.Name = "CBxPress_1"
        Me.CBxPress_1.Size = New System.Drawing.Size(232, 24)
        Me.CBxPress_1.TabIndex = 2
        '
        'CBxCalc_1
        '
        Me.CBxCalc_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBxCalc_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBxCalc_1.Items.AddRange(New Object() {"xKeine Berechnung", "xTaupunkt (Dp)", "xFrostpunkt (Fp)", "xNasstemperatur (Tw)", "xEnthalpie (H)", "xWassergehalt feucht  (Dv)", "xWassergehalt gemischt (Q)", "xWassergehalt trocken (R)", "xSättigungs-Dampfdichte (Dvs)", "xWasserdampf Partialdruck (E)", "xWasserdampf Sättigungsdruck (Ew)"})
        Me.CBxCalc_1.Location = New System.Drawing.Point(152, 88)
        Me.CBxCalc_1.Name = "CBxCalc_1"
        Me.CBxCalc_1.Size = New System.Drawing.Size(232, 24)
        Me.CBxCalc_1.TabIndex = 1
        '
        'TxBKonst_1
        '
        Me.TxBKonst_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxBKonst_1.Location = New System.Drawing.Point(152, 136)
        Me.TxBKonst_1.MaxLength = 8
        Me.TxBKonst_1.Name = "TxBKonst_1"
        Me.TxBKonst_1.Size = New System.Drawing.Size(70, 21)
        Me.TxBKonst_1.TabIndex = 3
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
        Me.lblFSnr_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFSnr_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFSnr_1_Answere.Location = New System.Drawing.Point(152, 24)
        Me.lblFSnr_1_Answere.Name = "lblFSnr_1_Answere"
        Me.lblFSnr_1_Answere.Size = New System.Drawing.Size(232, 18)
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
        Me.lblFtype_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFtype_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFtype_1_Answere.Location = New System.Drawing.Point(152, 8)
        Me.lblFtype_1_Answere.Name = "lblFtype_1_Answere"
        Me.lblFtype_1_Answere.Size = New System.Drawing.Size(232, 18)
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
        'lblFjus_1_Answere
        '
        Me.lblFjus_1_Answere.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFjus_1_Answere.ForeColor = System.Drawing.Color.Navy
        Me.lblFjus_1_Answere.Location = New System.Drawing.Point(152, 40)
        Me.lblFjus_1_Answere.Name = "lblFjus_1_Answere"
        Me.lblFjus_1_Answere.Size = New System.Drawing.Size(232, 18)
        Me.lblFjus_1_Answere.TabIndex = 81
        Me.lblFjus_1_Answere.Text = "x25.11.2002"
        '
        'Panel1g
        '
        Me.Panel1g.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1g.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1g.Controls.Add(Me.lblInterfaceType)
        Me.Panel1g.Controls.Add(Me.cbBaudrate)
        Me.Panel1g.Controls.Add(Me.lbl1g_protocol)
        Me.Panel1g.Controls.Add(Me.Lbl1gRS)
        Me.Panel1g.Controls.Add(Me.lbl1gPar_result)
        Me.Panel1g.Controls.Add(Me.lbl1gSBit_result)
        Me.Panel1g.Controls.Add(Me.lbl1gDBit_result)
        Me.Panel1g.Controls.Add(Me.lbl1gSBit)
        Me.Panel1g.Controls.Add(Me.lbl1gDBit)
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
        Me.lblInterfaceType.Location = New System.Drawing.Point(328, 96)
        Me.lblInterfaceType.Name = "lblInterfaceType"
        Me.lblInterfaceType.Size = New System.Drawing.Size(296, 18)
        Me.lblInterfaceType.TabIndex = 49
        Me.lblInterfaceType.Text = "$Interface"
        '
        'cbBaudrate
        '
        Me.cbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaudrate.Items.AddRange(New Object() {"19200", "57600"})
        Me.cbBaudrate.Location = New System.Drawing.Point(424, 142)
        Me.cbBaudrate.Name = "cbBaudrate"
        Me.cbBaudrate.Size = New System.Drawing.Size(88, 21)
        Me.cbBaudrate.TabIndex = 48
        '
        'lbl1g_protocol
        '
        Me.lbl1g_protocol.BackColor = System.Drawing.Color.Transparent
        Me.lbl1g_protocol.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1g_protocol.ForeColor = System.Drawing.Color.Navy
        Me.lbl1g_protocol.Location = New System.Drawing.Point(176, 144)
        Me.lbl1g_protocol.Name = "lbl1g_protocol"
        Me.lbl1g_protocol.Size = New System.Drawing.Size(136, 18)
        Me.lbl1g_protocol.TabIndex = 47
        Me.lbl1g_protocol.Text = "xDatenübertragung"
        '
        'Lbl1gRS
        '
        Me.Lbl1gRS.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1gRS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1gRS.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1gRS.Location = New System.Drawing.Point(176, 96)
        Me.Lbl1gRS.Name = "Lbl1gRS"
        Me.Lbl1gRS.Size = New System.Drawing.Size(136, 18)
        Me.Lbl1gRS.TabIndex = 37
        Me.Lbl1gRS.Text = "xSchnittstelle"
        '
        'lbl1gPar_result
        '
        Me.lbl1gPar_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar_result.Location = New System.Drawing.Point(424, 204)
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
        Me.lbl1gSBit_result.Location = New System.Drawing.Point(424, 184)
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
        Me.lbl1gDBit_result.Location = New System.Drawing.Point(424, 164)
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
        Me.lbl1gSBit.Size = New System.Drawing.Size(88, 18)
        Me.lbl1gSBit.TabIndex = 33
        Me.lbl1gSBit.Text = "xStopbits"
        '
        'lbl1gDBit
        '
        Me.lbl1gDBit.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gDBit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gDBit.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gDBit.Location = New System.Drawing.Point(328, 164)
        Me.lbl1gDBit.Name = "lbl1gDBit"
        Me.lbl1gDBit.Size = New System.Drawing.Size(88, 18)
        Me.lbl1gDBit.TabIndex = 32
        Me.lbl1gDBit.Text = "xDatenbits"
        '
        'lbl1gPar
        '
        Me.lbl1gPar.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar.Location = New System.Drawing.Point(328, 204)
        Me.lbl1gPar.Name = "lbl1gPar"
        Me.lbl1gPar.Size = New System.Drawing.Size(88, 18)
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
        Me.lbl1gBaud.Size = New System.Drawing.Size(88, 18)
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
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.pnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInfo.Controls.Add(Me.frmError)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(664, 345)
        Me.pnlInfo.TabIndex = 44
        Me.pnlInfo.Visible = False
        '
        'frmError
        '
        Me.frmError.BackColor = System.Drawing.Color.Transparent
        Me.frmError.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmError.ForeColor = System.Drawing.Color.Red
        Me.frmError.Location = New System.Drawing.Point(176, 8)
        Me.frmError.Name = "frmError"
        Me.frmError.Size = New System.Drawing.Size(472, 22)
        Me.frmError.TabIndex = 17
        Me.frmError.Visible = False
        '
        'Panel1h0
        '
        Me.Panel1h0.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Panel1h0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1h0.Controls.Add(Me.lbl1h0_title)
        Me.Panel1h0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1h0.Location = New System.Drawing.Point(0, 0)
        Me.Panel1h0.Name = "Panel1h0"
        Me.Panel1h0.Size = New System.Drawing.Size(664, 345)
        Me.Panel1h0.TabIndex = 45
        Me.Panel1h0.Visible = False
        '
        'lbl1h0_title
        '
        Me.lbl1h0_title.BackColor = System.Drawing.Color.Transparent
        Me.lbl1h0_title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1h0_title.ForeColor = System.Drawing.Color.Navy
        Me.lbl1h0_title.Location = New System.Drawing.Point(176, 8)
        Me.lbl1h0_title.Name = "lbl1h0_title"
        Me.lbl1h0_title.Size = New System.Drawing.Size(480, 24)
        Me.lbl1h0_title.TabIndex = 32
        Me.lbl1h0_title.Text = "xh Fühlerg"
        '
        'pnlReserve3
        '
        Me.pnlReserve3.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.pnlReserve3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlReserve3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReserve3.Location = New System.Drawing.Point(0, 0)
        Me.pnlReserve3.Name = "pnlReserve3"
        Me.pnlReserve3.Size = New System.Drawing.Size(664, 345)
        Me.pnlReserve3.TabIndex = 46
        Me.pnlReserve3.Visible = False
        '
        'pnlReseve4
        '
        Me.pnlReseve4.BackColor = System.Drawing.Color.Transparent
        Me.pnlReseve4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlReseve4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReseve4.Location = New System.Drawing.Point(0, 0)
        Me.pnlReseve4.Name = "pnlReseve4"
        Me.pnlReseve4.Size = New System.Drawing.Size(664, 345)
        Me.pnlReseve4.TabIndex = 47
        Me.pnlReseve4.Visible = False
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
        'frmsys
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(664, 345)
        Me.Controls.Add(Me.Panel1j)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PanelTrv)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.Panel1d)
        Me.Controls.Add(Me.Panel1c)
        Me.Controls.Add(Me.Panel1L)
        Me.Controls.Add(Me.Panel1k)
        Me.Controls.Add(Me.pnlReseve4)
        Me.Controls.Add(Me.pnlReserve3)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.Panel1i)
        Me.Controls.Add(Me.Panel1h0)
        Me.Controls.Add(Me.Panel1h)
        Me.Controls.Add(Me.Panel1g)
        Me.Controls.Add(Me.Panel1f)
        Me.Controls.Add(Me.Panel1e)
        Me.Controls.Add(Me.Panel1b)
        Me.Controls.Add(Me.Panel1a)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(680, 400)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(680, 400)
        Me.Name = "frmsys"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmsys"
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrv.ResumeLayout(False)
        Me.Panel1a.ResumeLayout(False)
        Me.Panel1a.PerformLayout()
        Me.Panel1b.ResumeLayout(False)
        Me.Panel1b.PerformLayout()
        Me.Panel1c.ResumeLayout(False)
        Me.Panel1d.ResumeLayout(False)
        Me.Panel1d.PerformLayout()
        CType(Me.TrackBar1d, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1e.ResumeLayout(False)
        Me.Panel1f.ResumeLayout(False)
        Me.Panel1L.ResumeLayout(False)
        Me.GrpBFD.ResumeLayout(False)
        Me.GrpBFD.PerformLayout()
        Me.Panel1k.ResumeLayout(False)
        Me.Panel1k.PerformLayout()
        Me.Panel1j.ResumeLayout(False)
        Me.Panel1i.ResumeLayout(False)
        Me.Panel1i.PerformLayout()
        Me.Panel1h.ResumeLayout(False)
        Me.GrpBF2.ResumeLayout(False)
        Me.GrpBF2.PerformLayout()
        Me.GrpBF3.ResumeLayout(False)
        Me.GrpBF3.PerformLayout()
        Me.GrpBF1.ResumeLayout(False)
        Me.GrpBF1.PerformLayout()
        Me.Panel1g.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.Panel1h0.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
