' Holds the state and controls of a form that shows a device's interface and unit properties,
' either online from an INI entry or offline from a data file. The three constructors differ only
' in where the index, filename and mode come from. Each one calls InitializeComponent first and
' InitForm last, so the controls exist and INI_Index, Data_Filename and Mode are already set when
' InitForm runs. Dispose detaches four panel background images before releasing the component
' container and the base form.
Option Strict Off
Option Explicit On 

Imports CSharpClasses


Partial Public Class frmDigiInterface
    Inherits MyBaseForm

    ''' <summary>
    ''' Index of the INI entry the form works on, fixed once during construction.
    ''' </summary>
    Dim INI_Index As Integer
    ''' <summary>
    ''' Empty in both online constructors; only the filename constructor stores a path here.
    ''' </summary>
    Dim Data_Filename As String 'Filename
    ''' <summary>
    ''' Online for the parameterless and index constructors, Offline only for the filename
    ''' constructor.
    ''' </summary>
    Dim Mode As ePropertyMode
    ''' <summary>
    ''' No constructor assigns this, so it starts as False.
    ''' </summary>
    Dim DeviceLock As Boolean
    Dim DeviceData As tsProperties
    Dim DeviceStatus As tsStatus

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Copies the value Var.StrTrv_.iMem holds at this moment, so a later change to that value
        ' does not move this form to another entry.
        INI_Index = Var.StrTrv_.iMem
        Data_Filename = ""
        Mode = ePropertyMode.Online

        'Add any initialization after the InitializeComponent() call
        InitForm()
    End Sub

    ''' <summary>
    ''' Lets the caller name the INI index directly instead of taking it from Var.StrTrv_.iMem; the
    ''' form still opens in online mode.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        INI_Index = index
        Data_Filename = ""
        Mode = ePropertyMode.Online

        'Add any initialization after the InitializeComponent() call
        InitForm()
    End Sub

    ''' <summary>
    ''' Offline variant: the file path selects the data, but the index still comes from
    ''' Var.StrTrv_.iMem as in the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        INI_Index = Var.StrTrv_.iMem
        Data_Filename = FileName
        Mode = ePropertyMode.Offline

        'Add any initialization after the InitializeComponent() call
        InitForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' These four lines run whether disposing is True or False. Setting BackgroundImage to
        ' Nothing only unhooks each image from its panel and does not dispose the image object
        ' itself.
        Me.Panel1b.BackgroundImage = Nothing
        Me.Panel1g.BackgroundImage = Nothing
        Me.Panel1h.BackgroundImage = Nothing
        Me.Panel1k.BackgroundImage = Nothing

        ' The components container is released only on an explicit Dispose (disposing True), not
        ' when Dispose(False) is called.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last, so the panels are still usable while their images are cleared
        ' above.
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind event handlers to them; the
    ''' instances are created and laid out in InitializeComponent.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents SplitterY As System.Windows.Forms.Splitter
    Friend WithEvents TrvSYS As System.Windows.Forms.TreeView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelTrv As System.Windows.Forms.Panel
    Friend WithEvents Panel1b As System.Windows.Forms.Panel
    Friend WithEvents Panel1k As System.Windows.Forms.Panel
    Friend WithEvents Panel1h As System.Windows.Forms.Panel
    Friend WithEvents Panel1g As System.Windows.Forms.Panel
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
    Friend WithEvents MenuItem600 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem610 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem650 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblInfoProg As System.Windows.Forms.Label
    Friend WithEvents Panel1h0 As System.Windows.Forms.Panel
    Friend WithEvents txbUsertext As System.Windows.Forms.TextBox
    Friend WithEvents pnlReserve3 As System.Windows.Forms.Panel
    Friend WithEvents lbl1gDBit As System.Windows.Forms.Label
    Friend WithEvents cbBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents lblInterfaceType As System.Windows.Forms.Label
    Friend WithEvents Lbl1gRS As System.Windows.Forms.Label
    Friend WithEvents txtHumiUnit As System.Windows.Forms.TextBox
    Friend WithEvents gbProbe2 As System.Windows.Forms.GroupBox
#End Region
End Class
