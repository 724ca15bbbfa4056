
Partial Public Class frmAlarmCard2
    Inherits MyBaseForm

#Region "Member variables and Const"
    Private WithEvents EventForm As frmEvent

#Region "Member variables"

    ''' <summary>
    ''' Empty in online mode. In offline mode it holds the path of the edited configuration file.
    ''' </summary>
    Private Data_Filename As String
    Private Mode As ePropertyMode
    Private FloatNames As New ArrayList
    Private BoolNames As New ArrayList
    Private Device As tsDevice
    Private ConfigData As tsAlarmConfig
    Private DeviceLock As Boolean
#End Region

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Online mode: the window works on the unit selected in the tree, found by Var.StrTrv_.iMem,
    ''' and takes its identity and port settings from the ini entries for that unit.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Data_Filename = ""
        Mode = ePropertyMode.Online
        ' CChar keeps only the first character of the stored unit ID string.
        Device.ID = CChar(IniFile.StrUnit(Var.StrTrv_.iMem).sUnitID)
        Device.Address = IniFile.StrUnit(Var.StrTrv_.iMem).byUnitAddress
        Device.Com = Var.INI.GetComSettings(Var.StrTrv_.iMem)
        ' The index is kept so that later calls can address the same ini entry as the one read
        ' here.
        Device.Index = Var.StrTrv_.iMem
        ' Surrounding whitespace of the stored serial number is dropped.
        Device.Serial = IniFile.StrUnit(Var.StrTrv_.iMem).sUnitSerialNumber.Trim

        ' Mode, Data_Filename and Device are already set when InitForm runs.
        Me.InitForm()

    End Sub

    ''' <summary>
    ''' Anlegen eines Formulars zum editieren eines Vorhandenen Config Files
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal FileName As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Offline mode: Device is not filled from the ini, and the window edits the configuration
        ' stored in FileName.
        Data_Filename = FileName
        Mode = ePropertyMode.Offline
        ' InitForm runs before the file is read, so the values from the file are shown over the
        ' defaults that InitForm sets up.
        Me.InitForm()

        ' If the file can't be read, the title is not changed and ShowProperties is never called.
        If Cmd.ReadAlarmConfigFromFile(FileName, ConfigData) Then
            ' Only the file name goes into the title, e.g. "C:\cfg\alarm.cfg" gives "alarm.cfg".
            Dim FrmName As String = IO.Path.GetFileName(FileName)
            ' The title is the localized form text, then " / ", then the file name.
            Me.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000081") & " / " & FrmName
            ShowProperties(ConfigData)

        End If
    End Sub

#End Region

#Region "Windows Forms Designer"

#End Region


End Class
