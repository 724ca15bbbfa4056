Partial Class frmHygroStat
	Inherits HW4.MyBaseForm

    Private INI_Index As Integer
    Private Data_Filename As String
    Private Mode As ePropertyMode
    Friend WithEvents llDeviceLock As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDeviceLockStatus As System.Windows.Forms.Label
    Friend WithEvents lblDeviceLock As System.Windows.Forms.Label
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        INI_Index = Var.StrTrv_.iMem
        Data_Filename = ""
        Mode = ePropertyMode.Online

        InitForm()
    End Sub
    Public Sub New(ByVal index As Int32)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        INI_Index = index
        Data_Filename = ""
        Mode = ePropertyMode.Online

        InitForm()
    End Sub
    Public Sub New(ByVal FileName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        INI_Index = Var.StrTrv_.iMem
        Data_Filename = FileName
        Mode = ePropertyMode.Offline

        InitForm()
    End Sub
    '-----------------------------------------------------------------------------
    ' PROCEDURE:            Dispose
    '
    ' DESCRIPTION:          Garbage collection that Releases the class’s resources.
    '
    ' INPUT VARIABLES:      disposing As Boolean - True if the object is being disposed.
    '                       - or,
    '                       - False if the object is being finalized
    ' OUTPUT VARIABLES:     system
    '-----------------------------------------------------------------------------
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Panel1b.BackgroundImage = Nothing
        Panel1g.BackgroundImage = Nothing
        Panel1h.BackgroundImage = Nothing
        Panel1k.BackgroundImage = Nothing
        Panel1l.BackgroundImage = Nothing
        Panel1m.BackgroundImage = Nothing
        Panel1n.BackgroundImage = Nothing
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents SplitterY As System.Windows.Forms.Splitter
    Friend WithEvents TrvSYS As System.Windows.Forms.TreeView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelTrv As System.Windows.Forms.Panel
    Friend WithEvents Panel1b As System.Windows.Forms.Panel
    Friend WithEvents Panel1k As System.Windows.Forms.Panel
    Friend WithEvents Panel1h As System.Windows.Forms.Panel
    Friend WithEvents Panel1g As System.Windows.Forms.Panel
    Friend WithEvents Panel1l As System.Windows.Forms.Panel
    Friend WithEvents Panel1m As System.Windows.Forms.Panel
    Friend WithEvents Panel1n As System.Windows.Forms.Panel
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents cmbUnitHumidity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitConcentration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitAbsHumi As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitEnthalpie As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitPressure As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitTemperature As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectNr As System.Windows.Forms.Label
    Friend WithEvents lblMaxZ As System.Windows.Forms.Label
    Friend WithEvents lblBText As System.Windows.Forms.Label
    Friend WithEvents LblResultSnr As System.Windows.Forms.Label
    Friend WithEvents LblResultRelease As System.Windows.Forms.Label
    Friend WithEvents lblSnr As System.Windows.Forms.Label
    Friend WithEvents lblRelease As System.Windows.Forms.Label
    Friend WithEvents LblResultGName As System.Windows.Forms.Label
    Friend WithEvents lblGName As System.Windows.Forms.Label
    Friend WithEvents lblHeader1b As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents LLbl_newAdr As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectNr_result As System.Windows.Forms.Label
    Friend WithEvents lbl1g_protocol As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gDBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar As System.Windows.Forms.Label
    Friend WithEvents lbl1gBaud As System.Windows.Forms.Label
    Friend WithEvents Lbl1gTitle As System.Windows.Forms.Label
    Friend WithEvents LLbl1kUnitEnglish As System.Windows.Forms.LinkLabel
    Friend WithEvents LLbl1kUnitMetrish As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl1k_DG As System.Windows.Forms.Label
    Friend WithEvents lbl1k_DV As System.Windows.Forms.Label
    Friend WithEvents lbl1k_E As System.Windows.Forms.Label
    Friend WithEvents lbl1k_P As System.Windows.Forms.Label
    Friend WithEvents lbl1k_T As System.Windows.Forms.Label
    Friend WithEvents lbl1kUnits As System.Windows.Forms.Label
    Friend WithEvents lbl1k_H As System.Windows.Forms.Label
    Friend WithEvents Lbl1kHaeder As System.Windows.Forms.Label
    Friend WithEvents Lbl1h_Title As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem100 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem110 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem111 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.MenuItem
End Class
