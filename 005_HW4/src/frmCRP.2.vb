Imports System.ComponentModel
Imports IxlaVia

Partial Public Class frmCRP
    Inherits MyBaseForm

    Private WithEvents _ThreadWorker As BackgroundWorker
    ''' <summary>
    ''' Both events start unset and block waiting threads until Set is called.
    ''' </summary>
    Private _PasswordEntered As New System.Threading.ManualResetEvent(False)
    Private _ChangedFlag As New System.Threading.ManualResetEvent(False)
    Private WithEvents _Device As CRP

    Public Sub New(ByVal iniIndex As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitForm()
        ' _IniIdx must be set before the next line, which uses it to pick the unit ID.
        Me._IniIdx = iniIndex
        Me._Device = New CRP(CChar(IniFile.StrUnit(_IniIdx).sUnitID))

        _DeviceMeasure = Me._Device.Measure
        Me._DeviceProps = New CRP.DeviceProperties()
        Me._DeviceMFG = New CRP.DeviceMFG()
        Me._DeviceFDA = New CRP.DeviceFDAInfo()

        AddHandler Me._Device.WriteDataProgress, New DeviceBase.WriteDataProgressEventHandler(AddressOf OnDeviceWriteDataProgress)

        ' Dieser Aufruf ist für den Designer erforderlich.
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AddEventHandlers()

        ' The worker starts last, after the event handlers and bindings are in place, so its first
        ' results have somewhere to go.
        Me._ThreadWorker = New BackgroundWorker
        Me._ThreadWorker.WorkerSupportsCancellation = True
        Me._ThreadWorker.WorkerReportsProgress = True
        Me._ThreadWorker.RunWorkerAsync()


    End Sub

    Public Overrides Sub DoRetry()
        MyBase.DoRetry()
        CommunicationStatus = eStatus.InProgress ' Versuch neu starten!

        ' A new worker is needed because a BackgroundWorker cannot start again while it is still
        ' busy. Assigning the WithEvents field moves every Handles handler over to the new
        ' instance.
        Me._ThreadWorker = New BackgroundWorker
        Me._ThreadWorker.WorkerSupportsCancellation = True
        Me._ThreadWorker.WorkerReportsProgress = True
        Me._ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' This uses the unit index held in Var.StrTrv_.iMem.
    ''' </summary>
    Public Sub New()
        Me.New(Var.StrTrv_.iMem)
    End Sub

    ''' <summary>
    ''' This constructor shows a configuration loaded from a saved file, for viewing only. It never
    ''' starts the worker, so nothing is read from or written to the device, and the device takes
    ''' no unit of the list.
    ''' </summary>
    Public Sub New(ByVal file As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitForm()
        Me._IniIdx = Var.StrTrv_.iMem
        Me._Device = New CRP()

        _DeviceMeasure = New IxlaVia.DeviceBase.DeviceMeasurement(6, 6)
        Me._DeviceProps = New CRP.DeviceProperties()
        Me._DeviceMFG = New CRP.DeviceMFG()
        Me._DeviceFDA = New CRP.DeviceFDAInfo()

        ' Dieser Aufruf ist für den Designer erforderlich.
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AddEventHandlers()
        ' These controls are hidden because a file view must not write to a device.
        Me.btnOK.Visible = False
        Me.btAdopt.Visible = False
        Me.llChangeNetAddress.Visible = False
        Me.llChangeProtection.Visible = False
        ' The first node is removed before the last one is found, so Count - 1 still points at the
        ' last node. The tree needs at least two nodes here.
        Me.tvNavigation.Nodes.RemoveAt(0)
        Me.tvNavigation.Nodes.RemoveAt(Me.tvNavigation.Nodes.Count - 1)
        ' A failed load still binds below, so the form shows _DeviceProps as it stands after the
        ' load attempt.
        Dim b As Boolean = IxlaVia.DeviceBase.LoadFromXML(file, Me._DeviceProps)
        If (b) Then
            tslblStatus.Text = ""
            Me.Text = Me.Text & " - " & System.IO.Path.GetFileName(file)
        Else
            tslblStatus.Text = LNG(18, "Fehler in der Datei")
        End If

        Me.DevicePropertiesBindingSource.DataSource = Me._DeviceProps
        UpdateUnboundDeviceData()
        UpdateSensorRange()
        BindManualProperties()
    End Sub

End Class
