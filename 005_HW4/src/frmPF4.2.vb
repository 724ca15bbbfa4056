' Shows and edits the settings of a PF4 device, either live over a configured port or offline from
' an XML file. The live constructors create the device object and start a background read. The
' worker reads the device's data blocks in order, and its completion handler binds them to the
' form, trims the tree to the device's features and fills the info labels. The Load handler waits
' for that read before attaching control handlers. Caption texts are replaced recursively from the
' language file through each control's, menu item's and tree node's Tag.
Imports IxlaVia
Imports System.ComponentModel

Partial Public Class frmPF4
    Inherits MyBaseForm

    Public Sub New()
        'Dieser Aufruf wird vom Windows Form-Designer benötigt.
        Try
            INI_Index = Var.StrTrv_.iMem
            CommunicationStatus = eStatus.InProgress
            ' Only the unit ID is taken here; address and port are applied later on the worker
            ' thread by SetPF4PortSettings.
            Device = New IxlaVia.PF4(IniFile.StrUnit(INI_Index).sUnitID)
            ' The read starts before the controls exist. The completion handler, which fills the
            ' controls, is raised on the UI thread, and frmPF4_Load keeps pumping messages until
            ' the worker is idle.
            ThreadWorker.RunWorkerAsync()
            InitializeComponent()
            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub New(ByVal index As Integer)
        'Dieser Aufruf wird vom Windows Form-Designer benötigt.
        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.PF4(IniFile.StrUnit(INI_Index).sUnitID)
            ThreadWorker.RunWorkerAsync()
            InitializeComponent()
            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Offline mode starts no read and hides every action that needs a connected device. The first
    ''' tree node is also dropped.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        'Dieser Aufruf wird vom Windows Form-Designer benötigt.
        Try
            InitializeComponent()
            INI_Index = Var.StrTrv_.iMem
            OfflineMode = True
            InitLanguage(Me)
            InitForm()
            btnOK.Visible = False
            btAdopt.Visible = False
            LLbl1kLanguage.Visible = False
            llContrast.Visible = False
            llChangeAddress.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False
            TreeView1.Nodes(0).Remove()
            Device = New IxlaVia.PF4("E"c)
            If Device.LoadFromXML(Filename, Device.Properties) Then 'Returns false if exception was thrown
                lblStatus.Text = "" 'It is possible to read a device without serialnumber, so state ok
                ' Only the file name, without its folder, is appended.
                Me.Text += " - " + IO.Path.GetFileName(Filename)
            Else
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If

            ' Offline, the bindings are set here directly, since no completion handler runs.
            PropertiesBinding.DataSource = Device.Properties
            StatusInfoBinding.DataSource = Device.StatusInfo
            MeasureBinding.DataSource = Device.Measure
            MFGBinding.DataSource = Device.MFG
            ' Offline, the probe page shows the device's only probe element (index 0).
            ProbeBinding.DataSource = Device.Measure.Probe(0)
            UpdateProbeView()

            InitTextBoxValidation(Me)
            FillCalcComboBox()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the full live read. RunWorkerAsync throws while the worker is still busy, so this
    ''' must only follow a finished read.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' A blank unit interface address means the unit is reached through a master interface: it
    ''' becomes a slave, and the port type and address come from the master fields; otherwise they
    ''' come from the unit's own fields. Only port types 0, 1 and 2 are copied, and any other value
    ''' leaves PortType as it was. Example: iMasterInterface = 1 with a blank unit address gives
    ''' Slave = True, PortType = 1 and the master's address.
    ''' </summary>
    Public Shared Sub SetPF4PortSettings(ByVal IniIndex As Integer, ByRef PF4Ref As IxlaVia.PF4)
        Try
            PF4Ref.Address = IniFile.StrUnit(IniIndex).byUnitAddress
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                PF4Ref.Slave = True
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then PF4Ref.PortType = 0
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then PF4Ref.PortType = 1
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then PF4Ref.PortType = 2
                PF4Ref.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                PF4Ref.Slave = False
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then PF4Ref.PortType = 0
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then PF4Ref.PortType = 1
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then PF4Ref.PortType = 2
                PF4Ref.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private WithEvents Device As IxlaVia.PF4
    Private WithEvents ThreadWorker As New BackgroundWorker
    Private PasswordEntered As Boolean = False

    Private NewAddress As Integer = -1

    Private Sub backgroundWorker1_DoWork( _
        ByVal sender As Object, _
        ByVal e As DoWorkEventArgs) _
        Handles ThreadWorker.DoWork

        ' Runs on the worker thread and touches no controls. Each block is read only if every
        ' earlier read succeeded, so e.Result holds SUCCESS or the code of the first failed read.
        ' On an exception, e.Result is left unset.
        Try
            SetPF4PortSettings(INI_Index, Me.Device)
            Dim ret As AsciiProtocol.eCODE
            ret = Device.Read(Device.StatusInfo)
            If ret = AsciiProtocol.eCODE.SUCCESS Then ret = Device.Read(Device.FDA)
            If ret = AsciiProtocol.eCODE.SUCCESS Then ret = Device.Read(Device.MFG)
            If ret = AsciiProtocol.eCODE.SUCCESS Then ret = Device.Read(Device.Measure)
            If ret = AsciiProtocol.eCODE.SUCCESS Then ret = Device.Read(Device.Properties)
            e.Result = ret
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub backgroundWorker1_completed( _
        ByVal sender As Object, _
        ByVal e As RunWorkerCompletedEventArgs) _
        Handles ThreadWorker.RunWorkerCompleted
        Try
            ' Runs on the UI thread, so controls may be changed here.
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                ' Appends the device name read from the MFG block to the caption.
                Me.Text = Me.Text & " " & Device.MFG.DeviceName

                FillDisplayLine1ComboBox()
                FillDisplayLine2ComboBox()
                FillDisplayLine3ComboBox()
                FillAnalogOut1ComboBox()
                FillAnalogOut2ComboBox()
                FillRelaisAlarmSource()

                PropertiesBinding.DataSource = Device.Properties
                StatusInfoBinding.DataSource = Device.StatusInfo
                MeasureBinding.DataSource = Device.Measure
                MFGBinding.DataSource = Device.MFG

                InitTextBoxValidation(Me)

                ' Nodes are collected first and removed at the end because the indexes refer to
                ' the tree's original order. Removing right away would shift later indexes. Node 4
                ' can be collected twice; the Contains check skips the second removal.
                Dim DevicesToRemove As New List(Of TreeNode)
                If Not Device.StatusInfo.Display Then
                    DevicesToRemove.Add(TreeView1.Nodes(7))
                End If
                ' The analog output page is removed only when both DAC outputs are disabled.
                If Not Device.MFG.DAC1Enable And Not Device.MFG.DAC2Enable Then
                    DevicesToRemove.Add(TreeView1.Nodes(6))
                End If
                If Not Device.MFG.Pt100Enable Then
                    DevicesToRemove.Add(TreeView1.Nodes(4))
                End If

                'Chose between Brasatra sensor and digital sensor or connector
                If Device.MFG.HC2Enable = True Then
                    ' The first DIGITAL probe is bound. The next loop then replaces it with the
                    ' first DIGITAL_DUALCALC probe if one exists, so a dual-calc probe wins. With
                    ' neither type, ProbeBinding keeps its earlier source.
                    For i As Integer = 0 To Device.Measure.Probe.Length - 1
                        If Device.Measure.Probe(i).Type = IxlaVia.DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL Then
                            ProbeBinding.DataSource = Device.Measure.Probe(i)
                            Exit For
                        End If
                    Next i

                    For i As Integer = 0 To Device.Measure.Probe.Length - 1
                        If Device.Measure.Probe(i).Type = IxlaVia.DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL_DUALCALC Then
                            ProbeBinding.DataSource = Device.Measure.Probe(i)
                            Exit For
                        End If
                    Next i
                Else
                    DevicesToRemove.Add(TreeView1.Nodes(5)) 'Remove CR1,Cr2,....Probes
                    DevicesToRemove.Add(TreeView1.Nodes(2)) 'remove treemode probe offset for HC2-S probe
                End If

                ' Device types 60 to 69 inclusive get this treatment.
                If Device.MFG.DeviceType >= 60 And Device.MFG.DeviceType <= 69 Then
                    DevicesToRemove.Add(TreeView1.Nodes(3)) 'Remove probe Tree Nodes, the RH,T is provided by two separate Brasatra probes
                    DevicesToRemove.Add(TreeView1.Nodes(4)) 'remove treemode probe offset for HC2-S probe
                    lblSensorRange.Visible = False 'Gerätemessbereich nicht anzeigen bei Fremdsonden
                    lblSensorRangeValue.Visible = False
                End If
                For Each item In DevicesToRemove
                    If TreeView1.Nodes.Contains(item) Then
                        TreeView1.Nodes.Remove(item)
                    End If
                Next

                Dim valueRange() As Integer = GetSensorRange()
                ' The format adds an explicit sign to each bound. Example: a range of -500 and 500
                ' gives "-500 .. +500Pa".
                lblSensorRangeValue.Text = String.Format("{0:+#;-#} .. {1:+#;-#}Pa", valueRange(0), valueRange(1))

                ' Runs after ProbeBinding has been chosen above.
                UpdateProbeView()

                If Device.MFG.ADCCurrentEnable Then
                    lblAnalogInType.Text = LNG("$612")
                    lblAnalogInType2.Text = LNG("$612")
                Else
                    lblAnalogInType.Text = LNG("$611")
                    lblAnalogInType2.Text = LNG("$611")
                End If
                lblAddressData.Text = Format(Device.ReceiveAddress, "0")
                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblFdaDate.Text = Device.Properties.FDADate.ToShortDateString & " " & Device.Properties.FDADate.ToShortTimeString
                ' Zero-padded to eight digits. Example: 1234 becomes "00001234".
                lblFdaId.Text = Format(Device.Properties.FDA_ID, "00000000")
                lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString & " " & Device.FDA.UpdateDate.ToShortTimeString
                lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")
                If Device.Properties.Protection Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If
                If Device.StatusInfo.Display = False Then
                    ' Appends to the existing display caption instead of replacing it.
                    lblDisplay.Text += "  (" & LNG("$064Nicht angeschlossen") & ")"
                End If
            Else
                ' Only the status text changes on failure; the bindings, tree and labels stay as
                ' they were.
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    Private Sub frmPF4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Blocks Load, while still processing messages, until the background read has finished.
        ' AddHandlerToControls therefore runs on a fully set-up form.
        While ThreadWorker.IsBusy
            Application.DoEvents()
        End While
        AddHandlerToControls(Me)
        ' The Adopt button starts disabled.
        btAdopt.Enabled = False
    End Sub

    ''' <summary>
    ''' A Tag with a positive numeric value becomes a six-digit key in the form.PF4 section.
    ''' Example: Tag "42" looks up "000042". The text is replaced only when the lookup returns a
    ''' non-empty string.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            'Sprachdaten laden:
            If Val(Contr.Tag) > 0 Then
                Dim str As String = Var.INI.ReadLanguageFile("[form.PF4]", Format(Val(Contr.Tag), "000000"))
                If str > "" Then Contr.Text = str
            End If

            If Contr.Controls.Count > 0 Then
                For Each Control As Control In Contr.Controls
                    ' Recurses so that nested containers are handled at any depth.
                    InitLanguage(Control)
                Next
            End If

            ' Menu items and tree nodes are not child controls, so they get their own passes. The
            ' exact-type check does not match classes derived from MenuStrip or TreeView.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim Menu As MenuStrip = Contr
                For Each Item As ToolStripMenuItem In Menu.Items
                    InitMenu(Item)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim tree As TreeView = Contr
                For Each item As TreeNode In tree.Nodes
                    InitTreeNode(item)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same Tag-to-key lookup as InitLanguage to a node and then to all of its child
    ''' nodes recursively.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            'Sprachdaten laden:
            If Val(Node.Tag) > 0 Then
                Dim str As String = Var.INI.ReadLanguageFile("[form.PF4]", Format(Val(Node.Tag), "000000"))
                If str > "" Then Node.Text = str
            End If
            For Each item As TreeNode In Node.Nodes
                InitTreeNode(item)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
