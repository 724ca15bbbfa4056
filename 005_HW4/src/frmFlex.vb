' Defines the state, constructors, disposal and designer control fields of a form that shows flex
' properties. Each constructor runs InitializeComponent, then sets INI_Index, Data_Filename and
' Mode, and calls InitForm last, so InitForm always sees these three values already set. The
' parameterless and integer overloads open the form in Online mode with an empty file name. The
' string overload opens it in Offline mode with the given file name. Dispose detaches panel
' background images before releasing the designer container and the base form.
Imports IxlaVia
Imports System.Runtime.Remoting

Partial Public Class frmFlex
    Inherits MyBaseForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Empty in both online constructors. Holds the path passed to the string constructor, which is
    ''' the only one that selects Offline mode.
    ''' </summary>
    Private Data_Filename As String

    ''' <summary>
    ''' Set by every constructor before InitForm runs: Online for the parameterless and integer
    ''' overloads, Offline for the string overload.
    ''' </summary>
    Dim Mode As ePropertyMode

    ''' <summary>
    ''' Declared without bounds, so it holds Nothing until something assigns an array to it.
    ''' </summary>
    Private FlexProbe() As uCtrlFlexProbe


    ''' <summary>
    ''' Also declared without bounds and Nothing until assigned, like FlexProbe.
    ''' </summary>
    Private Output() As uCtrlOutput
    'Flag DeviceLock was set
    Dim DeviceLock As Boolean

    'Index of this window in INIDB
    Private INI_Index As Integer

    Private Data As Flex.tsFlexProperties

    Private FlexStatus As Flex.tsFlexStatus

    ''' <summary>
    ''' The bound 3 is the upper index, so this allocates four elements, 0 through 3, before any
    ''' constructor body runs.
    ''' </summary>
    Private ProbeStatus() As Flex.tsProbeStatus = New Flex.tsProbeStatus(3) {}
    ''' <summary>
    ''' Takes its INI index from Var.StrTrv_.iMem rather than from a parameter.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        INI_Index = Var.StrTrv_.iMem
        Me.Data_Filename = ""
        Mode = ePropertyMode.Online
        ' Called after the fields are set. If it ran earlier, it would see INI_Index as 0,
        ' Data_Filename as Nothing and Mode at its default enum value.
        Me.InitForm()
        'Initialisierungen nach dem Aufruf InitializeComponent() hinzufügen

    End Sub
    ''' <summary>
    ''' Same as the parameterless constructor, but the caller supplies INI_Index instead of it being
    ''' read from Var.StrTrv_.iMem.
    ''' </summary>
    Sub New(ByVal index As Integer)
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        INI_Index = index
        Me.Data_Filename = ""
        Mode = ePropertyMode.Online
        Me.InitForm()
        'Initialisierungen nach dem Aufruf InitializeComponent() hinzufügen

    End Sub


    ''' <summary>
    ''' The only overload that selects Offline mode. INI_Index still comes from Var.StrTrv_.iMem, as
    ''' in the parameterless constructor.
    ''' </summary>
    Sub New(ByVal FileName As String)
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        INI_Index = Var.StrTrv_.iMem
        Me.Data_Filename = FileName
        Mode = ePropertyMode.Offline
        Me.InitForm()

        'Initialisierungen nach dem Aufruf InitializeComponent() hinzufügen

    End Sub
    'Wird von Windows Form Designer benötigt
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Clears the background images on every call, even when disposing is False, before the
    ''' designer container and the base form are released.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Assigning Nothing removes each panel's reference to its image. It does not itself call
        ' Dispose on the Image object.
        Me.Panel1b.BackgroundImage = Nothing
        Me.Panel1d.BackgroundImage = Nothing
        Me.Panel1f.BackgroundImage = Nothing
        Me.Panel1g.BackgroundImage = Nothing
        Me.Panel1h.BackgroundImage = Nothing
        Me.Panel1j.BackgroundImage = Nothing
        Me.Panel1k.BackgroundImage = Nothing
        Me.pnlOut.BackgroundImage = Nothing


        ' The container is released only on an explicit dispose. The Nothing check covers the case
        ' where no designer components were created.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs last so the base form can tear down its child controls after this class has
        ' released its own resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    Friend WithEvents SplitterY As System.Windows.Forms.Splitter
    Friend WithEvents TrvSYS As System.Windows.Forms.TreeView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelTrv As System.Windows.Forms.Panel

    ''' <summary>
    ''' Panel1b together with Panel1d, Panel1f, Panel1g, Panel1h, Panel1j and Panel1k are the panels
    ''' whose BackgroundImage Dispose sets to Nothing.
    ''' </summary>
    Friend WithEvents Panel1b As System.Windows.Forms.Panel

    Friend WithEvents Panel1d As System.Windows.Forms.Panel
    Friend WithEvents Panel1f As System.Windows.Forms.Panel
    Friend WithEvents Panel1k As System.Windows.Forms.Panel
    Friend WithEvents Panel1j As System.Windows.Forms.Panel
    Friend WithEvents Panel1h As System.Windows.Forms.Panel
    Friend WithEvents Panel1g As System.Windows.Forms.Panel

    Friend WithEvents BtnCancel As System.Windows.Forms.Button

    Friend WithEvents BtnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' The six unit selectors cover humidity, concentration, absolute humidity, enthalpy, pressure
    ''' and temperature.
    ''' </summary>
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
    Friend WithEvents lbl1dInfo As System.Windows.Forms.Label
    Friend WithEvents CBx1dVis As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl1High As System.Windows.Forms.Label
    Friend WithEvents CBx1dHigh As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl1dVis As System.Windows.Forms.Label
    Friend WithEvents CBx1dAutoChange As System.Windows.Forms.CheckBox
    Friend WithEvents CBx1dTrend As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl1dTitle As System.Windows.Forms.Label
    Friend WithEvents ChkBx1fclose2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl1fTitle As System.Windows.Forms.Label
    Friend WithEvents lbl1g_protocol As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gDBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar As System.Windows.Forms.Label
    Friend WithEvents lbl1gBaud As System.Windows.Forms.Label
    Friend WithEvents Lbl1gTitle As System.Windows.Forms.Label
    Friend WithEvents lbl1jExPower_answere As System.Windows.Forms.Label
    Friend WithEvents lbl1jExPower As System.Windows.Forms.Label
    Friend WithEvents lbl1j100 As System.Windows.Forms.Label
    Friend WithEvents lbl1j0 As System.Windows.Forms.Label
    Friend WithEvents lblVis1j As System.Windows.Forms.Label
    Friend WithEvents CBx1j As System.Windows.Forms.ComboBox
    Friend WithEvents PBar1j As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl1jPower As System.Windows.Forms.Label
    Friend WithEvents lbl1jTitle As System.Windows.Forms.Label
    Friend WithEvents LLbl1kUnitEnglish As System.Windows.Forms.LinkLabel
    Friend WithEvents LLbl1kUnitMetrish As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl1k_DG As System.Windows.Forms.Label
    Friend WithEvents lbl1k_DV As System.Windows.Forms.Label
    Friend WithEvents lbl1k_E As System.Windows.Forms.Label
    Friend WithEvents lbl1k_P As System.Windows.Forms.Label
    Friend WithEvents lbl1k_T As System.Windows.Forms.Label
    Friend WithEvents lbl1kUnits As System.Windows.Forms.Label
    Friend WithEvents lbl1k_H As System.Windows.Forms.Label
    Friend WithEvents lbl1klanquage As System.Windows.Forms.Label
    Friend WithEvents Lbl1kHaeder As System.Windows.Forms.Label
    Friend WithEvents LLbl1kLanguage As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl1h_Title As System.Windows.Forms.Label
    Friend WithEvents lbl1fhelp2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

#End Region

End Class
