' Sets up a form that shows a HygroClip device's data, either read live from the configured unit
' or loaded from a saved XML file. The two online constructors build the device object for the
' unit at INI_Index, choose its communication path and start a background worker. The worker
' applies port settings from the unit configuration and then reads six data blocks in a fixed
' order, retrying each one. The offline constructor loads the properties from a file instead,
' hides controls that need a live device and binds the loaded data to the form. INI_Index,
' CommunicationStatus and Device are shared by the constructors, the worker and DoRetry.
Imports IxlaVia

Partial Public Class frmRoPcb
    Inherits MyBaseForm

    ''' <summary>
    ''' Device object used by the constructors, the worker's read steps and the data bindings;
    ''' WithEvents lets this class handle its events.
    ''' </summary>
    Private WithEvents Device As HygroClip
    ''' <summary>
    ''' Runs the read sequence off the UI thread. It is started by the online constructors and by
    ''' DoRetry.
    ''' </summary>
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private PasswordEntered As Boolean = False
    Private NewAddress As Integer = -1

    ''' <summary>
    ''' Takes the unit index from [Var].StrTrv_.iMem and otherwise does the same as New(index).
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Try
            INI_Index = [Var].StrTrv_.iMem

            Me.CommunicationStatus = eStatus.InProgress

            'Erzeuge Geräteobjekt
            Me.Device = New IxlaVia.HygroClip(IniFile.StrUnit(INI_Index).sUnitID)

            'Setze Geräteeigenschaften
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                ' Every unit except "F" (the ID the offline constructor uses for file-only
                ' devices) talks through HCC, using the configured baud rate and
                ' SelectedProbeNumber.
                Me.Device.CommViaHCC = True
                Me.Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Me.Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    ' For unit "K", a PT100 option with probe number 3 or higher is rejected: the
                    ' status becomes Unsupported and the constructor returns before the read is
                    ' started. Otherwise the unit switches from HCC to HygroLog communication.
                    If [Var].StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        Me.CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    Else
                        Me.Device.CommViaHCC = False
                        Me.Device.CommViaHygroLog = True
                    End If
                End If
            End If

            'starte Lesevorgang
            Me.ThreadWorker.RunWorkerAsync()

            ' Required for Windows Form Designer support
            InitializeComponent()

            InitForm()
            InitLanguage(Me)

        Catch ex As System.Exception
            [Var].Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as the parameterless constructor, but the caller supplies the unit
    ''' index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()

        Try
            INI_Index = index

            Me.CommunicationStatus = eStatus.InProgress

            'Erzeuge Geräteobjekt
            Me.Device = New IxlaVia.HygroClip(IniFile.StrUnit(INI_Index).sUnitID)

            'Setze Geräteeigenschaften
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                Me.Device.CommViaHCC = True
                Me.Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Me.Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    If [Var].StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        Me.CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    Else
                        Me.Device.CommViaHCC = False
                        Me.Device.CommViaHygroLog = True
                    End If
                End If
            End If

            'starte Lesevorgang
            Me.ThreadWorker.RunWorkerAsync()

            ' Required for Windows Form Designer support
            InitializeComponent()

            InitForm()
            InitLanguage(Me)

        Catch ex As System.Exception
            [Var].Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    'offline-Konstruktor
    Public Sub New(ByVal Filename As String)
        ' InitializeComponent runs first here because the steps below hide controls and remove a
        ' tree node, so the controls must already exist. The worker is never started, so no device
        ' communication takes place.
        MyBase.New()

        'Fügen Sie eine beliebige Initialisierung nach dem InitializeComponent()-Aufruf hinzu.
        Try

            ' Required for Windows Form Designer support
            InitializeComponent()

            INI_Index = [Var].StrTrv_.iMem
            Me.OfflineMode = True
            InitLanguage(Me)
            InitForm()

            'für Offline Mode gewisse Sachen ausblenden
            btnOK.Visible = False
            btAdopt.Visible = False
            LLbl1kLanguage.Visible = False
            llContrast.Visible = False
            llChangeAddress.Visible = False
            llChangeProtection.Visible = False
            llMeasureQuality.Visible = False
            LinkLabel1.Visible = False
            LinkLabel2.Visible = False
            tsmExtras.Visible = False

            'weil es jetzt der "eigentlich primäre Knoten ist
            Me.TreeView1.Nodes(0).Remove()

            'Dann soll nur die Datei geladen werden....
            Me.Device = New IxlaVia.HygroClip("F")

            ' LoadFromXML fills Device.Properties. On failure a translated error text is shown,
            ' but binding still goes ahead with whatever Properties then holds.
            If Me.Device.LoadFromXML(FileName, Me.Device.Properties) Then
                Me.lblStatus.Text = ""
                ' Only the file name is shown, e.g. "C:\data\probe.xml" gives "probe.xml".
                Me.Text += " - " & IO.Path.GetFileName(FileName)
            Else
                Me.lblStatus.Text = Me.LNG("$058Fehler in der Datei")
            End If

            ' Sensor-quality data is copied from the loaded properties only when the file supplied
            ' it; otherwise the device's own SensorQuality object is bound.
            If Me.Device.Properties.SensorQuality IsNot Nothing Then
                Me.Device.SensorQuality = Me.Device.Properties.SensorQuality
            End If

            'bindings
            Me.PropertiesBinding.DataSource = Me.Device.Properties
            Me.StatusInfoBinding.DataSource = Me.Device.StatusInfo
            Me.SensorQualityBinding.DataSource = Me.Device.SensorQuality

            'validation
            InitTextBoxValidation(Me)

        Catch ex As System.Exception
            [Var].Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Restarts the same background read. RunWorkerAsync throws while the worker is still busy, so
    ''' this must only be called after the previous run has finished.
    ''' </summary>
    Public Overrides Sub DoRetry()
        Me.CommunicationStatus = eStatus.InProgress
        Me.ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Copies the address and interface settings from the unit configuration at IniIndex onto the
    ''' device. An empty unit interface address marks the unit as a slave reached through its
    ''' master, so the master's interface type and address are used; otherwise the unit's own are
    ''' used. Exceptions are logged and swallowed, which can leave the device partly configured.
    ''' </summary>
    Public Shared Sub SetRoPcbPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As IxlaVia.HygroClip)
        Try
            'setzen von Interface/Portparameter an Device
            DeviceRef.Address = CInt(IniFile.StrUnit(IniIndex).byUnitAddress)
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then      ' "Slave" via HWG
                DeviceRef.Slave = True
                ' 0 = COM, 1 = USB, 2 = TCP/IP. Any other value leaves PortType unchanged.
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then    ' COM
                    DeviceRef.PortType = Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then    ' USB
                    DeviceRef.PortType = Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then    ' TCP/IP
                    DeviceRef.PortType = Communication.ePortType.TCP
                End If
                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else                                                          ' kein HWG, 1:1
                DeviceRef.Slave = False
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then      ' COM
                    DeviceRef.PortType = Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then      ' USB
                    DeviceRef.PortType = Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then      ' TCP/IP
                    DeviceRef.PortType = Communication.ePortType.TCP
                End If
                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If

        Catch ex As System.Exception
            [Var].Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            ' Port settings are applied on the worker thread at the start of every run, so a retry
            ' uses the current configuration.
            SetRoPcbPortSettings(INI_Index, Me.Device)

            Dim Code As AsciiProtocol.eCODE
            Dim istep As Integer = 0
            Dim CommErrorCount As Integer = 0

            ' Reads properties, MFG, status, measurement, sensor quality and FDA info in this
            ' order; each step must succeed before the next one is read.
            For istep = 0 To 5
                Select Case istep
                    Case 0
                        Code = Me.Device.Read(Me.Device.Properties)
                    Case 1
                        Code = Me.Device.Read(Me.Device.MFG)
                    Case 2
                        Code = Me.Device.Read(Me.Device.StatusInfo)
                    Case 3
                        Code = Me.Device.Read(Me.Device.Measure)
                    Case 4
                        Code = Me.Device.Read(Me.Device.SensorQuality)
                    Case 5
                        Code = Me.Device.Read(Me.Device.FDAInfo)
                End Select
                If Code = AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    CommErrorCount = 0
                Else
                    'Sleep bei Fehler vergrössert, um passive Geräte nicht zu überfordern
                    Threading.Thread.Sleep(200)
                    ' For unit K, only the first failure of step 0 waits an extra 500 ms, giving
                    ' 700 ms in total; every other failure waits 200 ms.
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" And istep = 0 And CommErrorCount = 0 Then
                        Threading.Thread.Sleep(500)
                    End If
                    CommErrorCount += 1
                    ' Lowering the loop variable makes Next run the same step again.
                    istep -= 1
                End If
                ' Three failures in a row end the loop. The counter resets on success, so each
                ' step gets up to three attempts. Example: step 2 fails, fails, then succeeds, so
                ' the counter goes 1, 2, 0 and the loop moves on to step 3; a third failure would
                ' have exited with that error code.
                If CommErrorCount = 3 Then Exit For
            Next

            ' Holds the code of the last read, which is SUCCESS only when all six steps completed.
            ' If an exception occurs, Result stays unset.
            e.Result = Code

        Catch ex As System.Exception
            [Var].Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
