' Shows an HF5 device in a form. It either reads the device over its configured port on a
' background worker or, in offline mode, loads its properties from an XML file. The online
' constructors start the worker, and DoWork reads four data blocks in sequence. The completed
' handler then binds them to the controls and hides whatever the device does not support. The Load
' handler blocks until the worker has finished. A set of recursive helpers translates control,
' menu and tree texts from the "[form.HF53]" language section, using numeric Tag values as keys.
Imports System.ComponentModel
Partial Public Class frmHF53
    Inherits MyBaseForm

    ''' <summary>
    ''' Runs the device read off the UI thread; it is started by the online constructors and by
    ''' DoRetry.
    ''' </summary>
    Private WithEvents ThreadWorker As New BackgroundWorker
    Private PasswordEntered As Boolean = False
    Private NewAddress As Integer = -1

    ''' <summary>
    ''' Takes the unit index from StrTrv_.iMem. The read is started before InitializeComponent, so
    ''' it overlaps with building the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        Try
            'Globale Variable in Lokale wandeln
            INI_Index = StrTrv_.iMem
            ' Marked as in progress before the worker starts; the completed handler later sets it
            ' to Success or Failed.
            CommunicationStatus = eStatus.InProgress
            ' CChar keeps only the first character of the unit ID string.
            Device = New IxlaVia.HF5(CChar(StrUnit(INI_Index).sUnitID))
            ThreadWorker.RunWorkerAsync()
            ' InitializeComponent() wird vom Windows Form-Designer benötigt.
            InitializeComponent()
            'Formular vor Bildaufbau konfigurieren
            InitForm()
            InitLanguage(Me)

        Catch ex As Exception
            ' On any exception the form is still created, but the worker may not have been
            ' started.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Same sequence as the parameterless constructor, except the caller supplies the unit index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        Try
            'Globale Variable in Lokale wandeln
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.HF5(CChar(StrUnit(INI_Index).sUnitID))
            ThreadWorker.RunWorkerAsync()
            ' InitializeComponent() wird vom Windows Form-Designer benötigt.
            InitializeComponent()
            'Formular vor Bildaufbau konfigurieren
            InitForm()
            InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    ''' <summary>
    ''' Offline constructor. InitializeComponent runs first here because controls are changed right
    ''' away. No worker is started, so the bindings are set up directly below.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        MyBase.New()
        Try
            InitializeComponent()
            INI_Index = StrTrv_.iMem
            OfflineMode = True
            InitLanguage(Me)
            InitForm()
            ' Hides the action buttons, links and the Extras menu, which this mode does not offer.
            btnOK.Visible = False
            btAdopt.Visible = False
            LLbl1kLanguage.Visible = False
            llContrast.Visible = False
            llChangeAddress.Visible = False
            llChangeProtection.Visible = False

            tsmExtras.Visible = False
            ' Removes the first tree node, leaving the remaining nodes shifted down by one.
            TreeView1.Nodes(0).Remove()

            ' A fixed 'H' identifier is used because no unit configuration is read in this mode.
            Device = New IxlaVia.HF5("H"c)
            If IxlaVia.DeviceBase.LoadFromXML(Filename, Device.Properties) Then
                lblStatus.Text = ""
                ' The title gets only the file name. For example "a\b.xml" adds "b.xml".
                Me.Text = Text & " - " & IO.Path.GetFileName(Filename)
            Else
                ' The bindings below are still made, showing whatever Properties holds after the
                ' failed load.
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If

            ' The same bindings the completed handler makes after a successful online read.
            PropertiesBinding.DataSource = Device.Properties
            StatusInfoBinding.DataSource = Device.StatusInfo
            ProbeBinding.DataSource = Device.Measure.Probe(0)
            MeasureBinding.DataSource = Device.Measure
            MFGBinding.DataSource = Device.MFG
            InitTextBoxValidation(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the read after a failure. RunWorkerAsync throws InvalidOperationException if the
    ''' worker is still busy, so this must only run once the previous read has completed.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' Copies one unit's configuration into the device object. An empty unit interface address
    ''' means the device is reached through a master, so Slave is set and the master's interface
    ''' type and address are used. Interface values 0, 1 and 2 select COM, USB and TCP; any other
    ''' value leaves PortType as it was. The device address comes from byUnitAddress in both cases.
    ''' </summary>
    Shared Sub SetHF53PortSettings(ByVal IniIndex As Integer, ByRef HF53Ref As IxlaVia.HF5)
        Try
            HF53Ref.Address = StrUnit(IniIndex).byUnitAddress
            If StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                HF53Ref.Slave = True
                If StrUnit(IniIndex).iMasterInterface = 0 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.COM
                If StrUnit(IniIndex).iMasterInterface = 1 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.USB
                If StrUnit(IniIndex).iMasterInterface = 2 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.TCP
                HF53Ref.PortAddress = StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                HF53Ref.Slave = False
                If StrUnit(IniIndex).iUnitInterface = 0 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.COM
                If StrUnit(IniIndex).iUnitInterface = 1 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.USB
                If StrUnit(IniIndex).iUnitInterface = 2 Then HF53Ref.PortType = IxlaVia.Communication.ePortType.TCP
                HF53Ref.PortAddress = StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'DoWork wird in einem anderen Thread ausgeführt
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        'Diese Methode wird in einem separatem Thread ausgeführt, niemals GUI-Elemente nutzen.
        Dim ReturnCode As IxlaVia.AsciiProtocol.eCODE
        Try

            ' The port settings are applied on every run, so a retry picks up the current
            ' configuration.
            SetHF53PortSettings(INI_Index, Device)


            ' The blocks are read in a fixed order: StatusInfo, MFG, Measure, Properties. Each
            ' read runs only if the previous one succeeded, so ReturnCode ends as SUCCESS or as
            ' the code of the first failure.
            ReturnCode = Device.Read(Device.StatusInfo)
            If ReturnCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ReturnCode = Device.Read(Device.MFG)
            End If
            If ReturnCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ReturnCode = Device.Read(Device.Measure)
            End If
            If ReturnCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ReturnCode = Device.Read(Device.Properties)
            End If
            ' e.Result is set only when no exception occurred.
            e.Result = ReturnCode
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    'completed wird ausgeführt, wenn DoWork fertig ist
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        'Hier können dann wieder GUI-Elemente genutzt werden
        Try
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                ' The device name is appended to the form title.
                Me.Text = Text & " " & Device.MFG.DeviceName

                ' Bindings are made only after a fully successful read, so the controls never show
                ' partly read data.
                PropertiesBinding.DataSource = Device.Properties
                StatusInfoBinding.DataSource = Device.StatusInfo
                ProbeBinding.DataSource = Device.Measure.Probe(0)
                MeasureBinding.DataSource = Device.Measure
                MFGBinding.DataSource = Device.MFG
                InitTextBoxValidation(Me)

                ' Node 5 is removed before node 4. Doing it the other way round would shift node 5
                ' down to index 4 first, and the wrong node would be removed.
                If Device.StatusInfo.Display = False Then
                    TreeView1.Nodes.Item(5).Remove()
                End If

                If Device.MFG.DAC1Enable = False And Device.MFG.DAC2Enable = False Then
                    TreeView1.Nodes.Item(4).Remove()
                End If


                If Device.MFG.EndstufeChangeable = False Then
                    cbEndstufe.Visible = False
                End If

                ' Version is compared as text, character by character, e.g. "V2.2" sorts below
                ' "V2.3".
                If Device.MFG.BatteryMeasure = False Or Device.Measure.Version < "V2.3" Then

                    cbApo.Visible = False
                    lblApo.Visible = False
                End If

                'Datenversion unter 2.3 oder LaserControl dann Seriennummer-Anzeige ausblenden
                If Device.Measure.Version < "V2.3" Or (Device.MFG.DeviceType = 52 Or Device.MFG.DeviceType = 59) Then
                    ckbShowSerial.Visible = False
                End If

                'Geräte mit LaserControl haben keine Beleuchtung
                If Device.MFG.DeviceType = 52 Or Device.MFG.DeviceType = 59 Then
                    cbBacklight.Visible = False
                    lblBacklight.Visible = False

                End If

                'Geräte mit LaserControl haben kein Messintervall ausser Datenversion 3.0
                If Device.Measure.Version < "V3.0" And (Device.MFG.DeviceType = 52 Or Device.MFG.DeviceType = 59) Then
                    cbInterval.Visible = False
                    Label10.Visible = False
                ElseIf Device.Measure.Version >= "V3.0" And (Device.MFG.DeviceType = 52 Or Device.MFG.DeviceType = 59) Then

                    Dim mfgIntList As New List(Of ByteClass)

                    mfgIntList.Add(New ByteClass("20s", 20))
                    mfgIntList.Add(New ByteClass("30s", 30))
                    mfgIntList.Add(New ByteClass("40s", 40))
                    mfgIntList.Add(New ByteClass("50s", 50))
                    mfgIntList.Add(New ByteClass("60s", 60))

                    ' Clears the designer binding before the data source is replaced, so the old
                    ' binding does not act on the new list.
                    cbInterval.DataBindings.Clear()

                    cbInterval.DataSource = mfgIntList
                    cbInterval.ValueMember = "Value"
                    cbInterval.DisplayMember = "Name"

                    ' An interval outside the list is forced to 20 so that SelectedValue matches
                    ' an entry; e.g. a stored 15 becomes 20 and is written back to Properties.
                    If Not Device.Properties.MeasureIntervall() = 20 And Not Device.Properties.MeasureIntervall() = 30 And Not Device.Properties.MeasureIntervall() = 40 And Not Device.Properties.MeasureIntervall() = 50 And Not Device.Properties.MeasureIntervall() = 60 Then
                        Device.Properties.MeasureIntervall() = 20
                    End If

                    ' OnPropertyChanged writes each selection into Properties immediately rather
                    ' than on validation.
                    cbInterval.DataBindings.Add("SelectedValue", Me.PropertiesBinding, "MeasureIntervall", False, DataSourceUpdateMode.OnPropertyChanged)
                End If

                ' "0" formats the address as a plain integer without grouping.
                lblAddressData.Text = Format(Device.ReceiveAddress, "0")
                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblFdaDate.Text = Device.Properties.FDADate.ToShortDateString & " " & Device.Properties.FDADate.ToShortTimeString
                ' IDs are zero-padded to eight digits, e.g. 1234 shows as "00001234".
                lblFdaId.Text = Format(Device.Properties.FDA_ID, "00000000")
                lblFWUpdDate.Text = Device.Properties.UpdateDate.ToShortDateString & " " & Device.Properties.UpdateDate.ToShortTimeString
                lblFWUpdID.Text = Format(Device.Properties.Update_ID, "00000000")
                If Device.Properties.Protection = True Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If
                If Device.StatusInfo.Display = False Then
                    ' Appends the translated "not connected" note to the existing label text.
                    lblDisplay.Text &= "  (" & LNG("$064Nicht angeschlossen") & ")"
                End If
                ' A probe counts as absent when its version string is blank after trimming.
                If Device.Measure.Probe(0).ProbeVersion.Trim = "" Then
                    lblProbe.Text &= "  (" & LNG("$064Nicht angeschlossen") & ")"
                    lblProbeSerialData.Visible = False
                    lblProbeVersionData.Visible = False
                End If

            Else
                ' On failure no bindings are made; DoRetry can start the read again.
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Spins the message loop until the worker is idle, so the completed handler has run before
    ''' handlers are attached. In offline mode the worker never ran and the loop is skipped.
    ''' </summary>
    Private Sub frmHF53_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        While ThreadWorker.IsBusy
            Application.DoEvents()
        End While
        AddHandlerToControls(Me)

        ' btAdopt starts disabled.
        btAdopt.Enabled = False
    End Sub


    ''' <summary>
    ''' Walks the control tree recursively. A numeric Tag above 0 becomes a six-digit key, e.g. Tag
    ''' "12" looks up "000012". An empty lookup keeps the designer text. Menu items and tree nodes
    ''' are not in Controls, so they are handled separately. The exact-type checks do not match
    ''' subclasses of MenuStrip or TreeView.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim ReadStr As String
            If Val(Contr.Tag) > 0 Then
                ReadStr = INI.ReadLanguageFile("[form.HF53]", Format(Val(Contr.Tag), "000000"))
                ' True for any non-empty result; VB treats Nothing as an empty string here, so a
                ' missing key also keeps the old text.
                If ReadStr > "" Then
                    Contr.Text = ReadStr
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each c As Control In Contr.Controls
                    InitLanguage(c)
                Next
            End If

            'Menu des Formulars übersetzen
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ms As MenuStrip = CType(Contr, MenuStrip)
                For Each ti As ToolStripMenuItem In ms.Items
                    InitMenu(ti)
                Next
            End If

            'BaumKnöpfe des Formulars übersetzen
            If Contr.GetType Is GetType(TreeView) Then
                Dim ms As TreeView = CType(Contr, TreeView)
                For Each ti As TreeNode In ms.Nodes
                    InitTreeNode(ti)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a node and then all of its descendants, depth first, using the same Tag-to-key
    ''' rule as InitLanguage.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim ReadStr As String
            If Val(Node.Tag) > 0 Then
                ReadStr = INI.ReadLanguageFile("[form.HF53]", Format(Val(Node.Tag), "000000"))
                If ReadStr > "" Then
                    Node.Text = ReadStr
                End If
            End If

            For Each NodeItem As TreeNode In Node.Nodes
                InitTreeNode(NodeItem)
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a menu item and then recurses into its dropdown.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim ReadStr As String
            If Val(Menu.Tag) > 0 Then
                ReadStr = INI.ReadLanguageFile("[form.HF53]", Format(Val(Menu.Tag), "000000"))
                If ReadStr > "" Then
                    Menu.Text = ReadStr
                End If
            End If

            ' Only ToolStripMenuItem children are recursed; separators and other item types are
            ' skipped.
            For Each SubMenu As ToolStripItem In Menu.DropDownItems
                If SubMenu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(SubMenu, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Function LNG(ByVal TextConst As String) As String
        Try
            ' TextConst is expected as "$" plus three digits plus the fallback text. For example
            ' "$058Fehler in der Datei" looks up key "000058". If that key is missing, it falls
            ' back to "Fehler in der Datei". Strings shorter than four characters throw and
            ' return "???".
            Dim index As Integer = CInt(Val(TextConst.Substring(1, 3)))
            Dim msg As String = Nothing
            ' An index of 0 or a non-numeric prefix skips the lookup and goes straight to the
            ' fallback text.
            If index > 0 Then msg = INI.ReadLanguageFile("[form.HF53]", Format(index, "000000"))
            ' VB's string equality also treats Nothing as "", so both a missing key and a skipped
            ' lookup end up here.
            If msg = "" Then msg = TextConst.Remove(0, 4)
            Return msg
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

End Class
