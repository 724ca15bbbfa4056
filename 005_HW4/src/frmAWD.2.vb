' Builds a form for an AWD device, either connected to a configured unit or offline from an XML
' file. The live constructors pick an INI unit index, mark communication as in progress, create
' the device from that unit's ID character and start the background worker; DoRetry restarts the
' same worker. The filename constructor starts no worker: it loads properties from the file, hides
' the controls that act on a unit and binds the loaded data to the form. The shared helper copies
' one unit's address and port settings from the INI data into an HF5 object.
Partial Public Class frmAWD
    Inherits MyBaseForm

    ''' <summary>
    ''' Started by the live constructors and by DoRetry; RunWorkerAsync throws if the worker is
    ''' still busy.
    ''' </summary>
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private PasswordEntered As Boolean = False
    Private NewAddress As Integer = -1

#Region " Constructor "
    Public Sub New()
        MyBase.New()
        Try
            ' This overload takes the unit index from StrTrv_.iMem, while the next one is given it
            ' by the caller.
            INI_Index = StrTrv_.iMem
            CommunicationStatus = eStatus.InProgress
            ' If this line or the worker start throws, InitializeComponent and InitForm are
            ' skipped and the form is left without its controls.
            Device = New IxlaVia.AWD(CChar(IniFile.StrUnit(INI_Index).sUnitID))
            ' The worker is started before InitializeComponent runs.
            ThreadWorker.RunWorkerAsync()
            Me.InitializeComponent()
            InitForm()
            Me.InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Public Sub New(ByVal index As Integer)
        MyBase.New()
        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.AWD(CChar(IniFile.StrUnit(INI_Index).sUnitID))
            ThreadWorker.RunWorkerAsync()
            Me.InitializeComponent()
            InitForm()
            Me.InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Offline mode: nothing is read from a unit, and only the loaded file fills the form.
    ''' </summary>
    Public Sub New(ByVal Filename As String)

        MyBase.New()
        Try
            Me.InitializeComponent()
            INI_Index = StrTrv_.iMem

            OfflineMode = True
            Me.InitLanguage(Me)
            Me.InitForm()

            btnOK.Visible = False
            btAdopt.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False
            ' Removing the first tree node throws if the tree is empty, and the catch then skips
            ' the file load and bindings.
            TreeView1.Nodes(0).Remove()

            Device = New IxlaVia.AWD("d"c)

            ' On a failed load only the status text changes, and the bindings below still attach
            ' to the device's data.
            If Device.LoadFromXML(Filename, Device.Properties) = True Then
                lblStatus.Text = ""
                Text = Text + " - " + IO.Path.GetFileName(Filename)
            Else
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If

            PropertiesBinding.DataSource = Device.Properties
            StatusInfoBinding.DataSource = Device.StatusInfo
            MFGBinding.DataSource = Device.MFG

            ' The humidity mode and limits, as a read of the unit sets them.
            cbAWMode.Checked = (Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI_AW)
            ApplyHumiValues()

            InitTextBoxValidation(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Public Overrides Sub DoRetry()
        CommunicationStatus = MyBaseForm.eStatus.InProgress
        ' Throws, and gets logged by no handler here, if the previous run has not finished.
        ThreadWorker.RunWorkerAsync()
    End Sub

#End Region

    ''' <summary>
    ''' Errors from a bad index or missing unit entry are logged, and HF53Ref keeps whatever it had
    ''' been given up to that point.
    ''' </summary>
    Public Shared Sub SetHF53PortSettings(ByVal IniIndex As Integer, ByRef HF53Ref As IxlaVia.HF5)
        Try
            'Geraeteadresse
            HF53Ref.Address = IniFile.StrUnit(IniIndex).byUnitAddress

            'Kommunikationseinstellungen
            'vor RS232 zusätzlich unterscheiden ob HF gleich oder andere Schnittstelle
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                ' An empty unit interface address means the unit is reached as a slave through the
                ' master's interface, so the master's port settings apply.
                HF53Ref.Slave = True
                ' Interface codes 0, 1 and 2 select the COM, USB and TCP port; any other value leaves
                ' PortType unchanged.
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.TCP
                End If
                HF53Ref.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                ' The unit has its own interface, with the same 0/1/2 mapping to COM, USB and TCP.
                HF53Ref.Slave = False
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then
                    HF53Ref.PortType = IxlaVia.Communication.ePortType.TCP
                End If
                HF53Ref.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
End Class
