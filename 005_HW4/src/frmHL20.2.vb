' Opens a form either on a live HL20 unit or on a saved XML file. The online constructor sets the
' unit's communication route from its INI entry and starts a background worker. That worker
' applies the port settings and reads six data blocks in turn, retrying any that fail. The offline
' constructor loads properties from the file, hides controls that need a device, and binds the
' loaded objects. INI_Index comes from the treeview selection and must be set before the worker
' uses it; DoRetry restarts the same read sequence.
Imports IxlaVia.AsciiProtocol
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports IxlaVia
Imports IxlaVia.Communication

Partial Public Class frmHL20
#Disable Warning IDE1006 'Namensart
    Inherits MyBaseForm

#Region "Properties"

#End Region

    Private WithEvents Device As HL20
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker

    Private PasswordEntered As Boolean = False

#Region "Functions"

    Public Sub New()

        Try

            INI_Index = Var.StrTrv_.iMem   'Kopieren der Indexnummer für Parameter aus Treeview nach Index

            CommunicationStatus = eStatus.InProgress

            ' The unit ID string is narrowed to its first character, which selects the device
            ' variant.
            Device = New HL20(CType(IniFile.StrUnit(INI_Index).sUnitID, Char))

            ' Any unit other than "F" is reached through HCC, using the configured baudrate and
            ' the selected probe; unit "K" switches to HygroLog instead.
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then

                Device.CommViaHCC = True

                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate

                Device.HCCProbeNumber = SelectedProbeNumber

                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                End If

            End If

            ThreadWorker.RunWorkerAsync()

            InitializeComponent()

            InitForm()

            InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Public Sub New(ByVal Filename As String)

        Try

            InitializeComponent()

            INI_Index = Var.StrTrv_.iMem   'Kopieren der Indexnummer für Parameter aus Treeview nach Index

            OfflineMode = True

            InitLanguage(Me)

            InitForm()

            btnOK.Visible = False
            btAdopt.Visible = False
            llContrast.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False

            Me.TreeView1.Nodes(0).Remove()

            Label30.Visible = False
            Label60.Visible = False
            llUpdateTime.Visible = False

            ' Unit "F" gets none of the HCC or HygroLog routing that the online constructor
            ' applies.
            Device = New HL20("F"c)

            If Device.LoadFromXML(Filename, Device.Properties) Then
                lblStatus.Text = ""
                ' Keeps the file name only, e.g. "C:\a\b.xml" gives "b.xml".
                Me.Text &= " - " & IO.Path.GetFileName(Filename)
            Else
                ' The bindings below still go ahead with whatever Properties holds after a failed
                ' load.
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If

            ' The loaded sensor quality replaces the device's own object only when the file
            ' contained one.
            If Device.Properties.SensorQuality IsNot Nothing Then Device.SensorQuality = Device.Properties.SensorQuality

            PropertiesBinding.DataSource = Device.Properties
            StatusInfoBinding.DataSource = Device.StatusInfo
            SensorQualityBinding.DataSource = Device.SensorQuality

            InitTextBoxValidation(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' RunWorkerAsync throws if the worker is still busy, so this only works after the previous
    ''' read sequence has finished.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

    Public Shared Sub SetRoPcbPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As HL20)

        Try

            ' Set common parameters
            DeviceRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress

            ' check if unit is connected to PC via MI - then use master interface settings to connect to PC
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then

                ' An empty unit interface address means the unit is reached through the master
                ' interface, so it is marked as slave and the master port is used.
                DeviceRef.Slave = True

                ' Codes 0, 1 and 2 map to COM, USB and TCP; any other value leaves PortType
                ' unchanged.
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then DeviceRef.PortType = ePortType.COM
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then DeviceRef.PortType = ePortType.USB
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then DeviceRef.PortType = ePortType.TCP

                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr

            Else  'connected to PC via unit interface e.g. RS232 - TB not connected (E,time) - then use unit interface settings

                DeviceRef.Slave = False

                ' check for communication type until communication barrier

                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then DeviceRef.PortType = ePortType.COM
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then DeviceRef.PortType = ePortType.USB
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then DeviceRef.PortType = ePortType.TCP

                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    'Backgroundworker
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object,
       ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork

        Try

            Dim eRes As eCODE
            Dim i As Integer
            Dim B As Integer

            SetRoPcbPortSettings(INI_Index, Device)

            ' i selects the block to read, and on failure it is decremented so the same block is
            ' retried. B counts consecutive failures and resets on success. For example, if
            ' Properties fails twice and then succeeds, the loop waits 200 ms (plus 500 ms for
            ' "K"), then 200 ms, then moves on with B = 0.
            For i = 0 To 5

                Select Case i

                    Case 0 : eRes = Device.Read(Device.Properties)

                    Case 1 : eRes = Device.Read(Device.MFG)

                    Case 2 : eRes = Device.Read(Device.StatusInfo)

                    Case 3 : eRes = Device.Read(Device.Measure)

                    Case 4 : eRes = Device.Read(Device.SensorQuality)

                    Case 5 : eRes = Device.Read(Device.FDAInfo)

                End Select

                If eRes = eCODE.SUCCESS Then

                    Thread.Sleep(20)

                    B = 0

                Else

                    Thread.Sleep(200)

                    ' The extra wait applies only to unit "K", and only on the first failure of
                    ' the first block.
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" And i = 0 And B = 0 Then Thread.Sleep(500)

                    B = B + 1
                    i = i - 1

                End If

                ' Three failures in a row on one block abandon the remaining blocks.
                If B = 3 Then Exit For

            Next
            ' The result is SUCCESS only when all six blocks were read; otherwise it is the
            ' failing block's last code.
            e.Result = eRes

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

End Class
