Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSearchAC3011 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateAC3011 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EXCEPTIONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FunkGeräteSuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmMoveToGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeineGruppeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeräteKonfigurationstoolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSortName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSortType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSortAdress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSortSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmSortAdress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmSortType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmSortName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmSortSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogfileKonvertierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSearchRS485 As System.Windows.Forms.ToolStripMenuItem
#Region "CustumEvents"

    Public WithEvents uCtrlNet As UCtrlNet
    Public WithEvents uCtrlSingle As uCtrlSingle
    Public WithEvents MainPicBox As New PictureBox
    Private WithEvents TabControlTrv As New TabControl
    Private WithEvents TabMainPage1 As New TabPage
    Private WithEvents OptionDialog As frmExtraMain
    Private WithEvents EventForm As frmEvent
    Private WithEvents m_Alarm As Alarm
    Private WithEvents OnlineRecord As New OnlineRecording
    Private WithEvents UserSetup As frmUser
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents RoComm1 As New IxlaVia.Communication

#End Region

    Public ReadOnly Property Alarm As Alarm
        Get
            Return m_Alarm
        End Get
    End Property

    <STAThread()> _
    Public Shared Sub main()
        Try
            If VisualStyles.VisualStyleInformation.IsSupportedByOS And VisualStyles.VisualStyleInformation.IsEnabledByUser Then
                Application.EnableVisualStyles()
                Application.DoEvents()
            End If
            AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
            Application.Run(New frmMain())
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error HW4")
        End Try
    End Sub

    Friend Shared Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Var.Event_Logg(e.Exception.Message, e.Exception.StackTrace)
    End Sub

    Public Sub New()
        Selected = New Integer(2) {}
        PrevSelected = New Integer(2) {}
        DoTimeUpdate = 1
        ProbeAlertIcons = New Dictionary(Of Integer, Image)
        GroupAlertIcons = New Dictionary(Of Integer, Image)
        _MonitoringProgressCounter = 0
        _BtPortCloseTime = Now
        _GeoprecisisionBusyControl = Now
        Try
            MainFormRef = Me
            Dim tz As TimeZone = TimeZone.CurrentTimeZone
            SommerZeit = tz.IsDaylightSavingTime(Now)
            Var.INI = New IniFile()
            DalreFenFG2.CopyNetDongleFiles()
            Dim userInterface As New frmUserInterface1()
            If IniFile.StrHW4Set.AutoLogin Then
                Var.sMeName = "autorun"
            End If
            Var.CheckCode(False)
            userInterface.ShowDialog()
            If (String.IsNullOrEmpty(Var.sMeName) Or Var.meRight(Var.eUserRights.OpenOptions)) And IniFile.brasatraINFO.sUpdateHW4 Then
                Activator.CreateInstance(Of frmInetUpdate)()
            End If
            If Var.INI.AlarmSettings Is Nothing Then
                Var.INI.AlarmSettings = HW4.Alarm.CreateDefaultAlarmSettings()
                Var.INI.WriteIniFile()
            End If
            If Var.INI.AlarmSettings.AlarmSchemas.Count = 0 And Not (IniFile.StrLiscense.ByLiscenseID = 20) Then
                Var.INI.AlarmSettings = HW4.Alarm.CreateDefaultAlarmSettings()
                Var.INI.WriteIniFile()
            End If
            m_Alarm = New Alarm(Var.INI.AlarmSettings)
            If Var.OPCSwitch.Enabled And Not (IniFile.StrLiscense.ByLiscenseID = 24) And Not (IniFile.StrLiscense.ByLiscenseID = 64) And Not (IniFile.StrLiscense.ByLiscenseID = 86) And Not (IniFile.StrLiscense.ByLiscenseID = 90) And Not (IniFile.StrLiscense.ByLiscenseID = 20) AndAlso frmOPC.CheckOPCTools() Then
                Var.MyOPC = New frmOPC(m_Alarm)
                Var.MyOPC.RegisterOPC()
            End If
            InitializeComponent()
            AutoDownload = New clAutoDownload()
            ThreadWorker.WorkerSupportsCancellation = True
            CheckLiteVersion()
            AddHandler Var.UserRightChanged, AddressOf UserRightChangedHandler
            setMain()
            RunControlThread = New System.Threading.Thread(AddressOf RunControl)
            RunControlThread.Start()
            TimeControlThread = New System.Threading.Thread(AddressOf TimeControl)
            TimeControlThread.Start()
            Var.AddDebugMessage("Start", 0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error HW4")
            Throw
        End Try
    End Sub

    Public Shared Function GetMainRef() As Form
        Return MainFormRef
    End Function

    Public Shared Sub Evlog(ByVal Msg As String, ByVal Stack As String) Handles RoComm1.ExceptionEvent
        Var.Event_Logg(Msg, Stack)
    End Sub

    Private Sub CheckLiteVersion()
        If IniFile.StrLiscense.ByLiscenseID = 20 Then
            MenuItem480.Visible = False
            LogfileKonvertierenToolStripMenuItem.Visible = False
            OpenUser.Visible = False
            MenuItem450.Visible = False
            lblNewAlarm.Parent.Controls.Remove(lblNewAlarm)
            MenuItem500.Visible = False
            MenuItem455.Visible = False
            GeräteKonfigurationstoolToolStripMenuItem.Visible = False
            MenuItem440.Visible = False
            EXCEPTIONToolStripMenuItem.Visible = False
            MenuItem8.Visible = False
            MenuItem270.Visible = False
            MenuItem5.Visible = False
            MenuItem240.Visible = False
            MenuItem250.Visible = False
            MenuItem213.Visible = False
            MenuItem214.Visible = False
            MenuItem230.Visible = False
            ToolStripMenuItem5.Visible = False
            FunkGeräteSuchenToolStripMenuItem.Visible = False
            ToolStripMenuItem7.Visible = False
            mnuUpdateDevices.Visible = False
            ToolStripMenuItem1.Visible = False
            cmSearchSlaves.Visible = False
            cmUpdateSlaves.Visible = False
            cmMoveToGroup.Visible = False
        End If
    End Sub
End Class
