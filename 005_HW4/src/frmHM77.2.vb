' Shows and edits the settings of one IxlaVia.HM77 device, either read live from the unit named in
' the INI file or loaded from an XML file for offline viewing. The live constructors build the
' device and start a background worker. The worker sets the port and reads five data blocks in
' turn, and its completion handler binds those blocks to the form and fills the labels. The Load
' handler waits for that worker before attaching control handlers. The language routines walk
' controls, menus and tree nodes, replacing text from the "[form.HM77]" language section by
' numeric tag.
Imports IxlaVia

Partial Public Class frmHM77 : Inherits MyBaseForm

#Region " Declarations "

    ''' <summary>
    ''' Runs the device reads off the UI thread; DoWork and RunWorkerCompleted below are wired to it
    ''' through WithEvents.
    ''' </summary>
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private PasswordEntered As Boolean = False

    Private NewAddress As Integer = -1
#End Region

#Region " Init "

    Public Sub New()
        'This call is required by the Windows Form Designer.
        Try
            INI_Index = StrTrv_.iMem
            Me.CommunicationStatus = eStatus.InProgress
            ' CChar keeps only the first character of the configured unit ID, so an ID such as
            ' "H1" gives 'H'.
            Me.Device = New IxlaVia.HM77(CChar(IniFile.StrUnit(INI_Index).sUnitID))

            ' The worker starts before InitializeComponent, so reading the device overlaps with
            ' building the controls; the Load handler later waits for it to finish.
            ThreadWorker.RunWorkerAsync()

            InitializeComponent()
            InitForm()
            Me.InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub New(ByVal index As Integer)
        'This call is required by the Windows Form Designer.
        Try
            ' Same sequence as the parameterless constructor, but the INI unit entry comes from
            ' the caller instead of StrTrv_.iMem.
            INI_Index = index
            Me.CommunicationStatus = eStatus.InProgress
            Me.Device = New IxlaVia.HM77(CChar(IniFile.StrUnit(INI_Index).sUnitID))

            ThreadWorker.RunWorkerAsync()

            InitializeComponent()
            InitForm()
            Me.InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub New(ByVal Filename As String)

        Try
            'This call is required by the Windows Form Designer.
            InitializeComponent()

            INI_Index = Var.StrTrv_.iMem
            ' Offline mode reads nothing from a device, so the worker is never started here and
            ' the buttons and links that would write to a unit are hidden below.
            OfflineMode = True

            Me.InitLanguage(Me)

            'Add any initialization after the InitializeComponent() call.
            InitForm()

            btnOK.Visible = False
            btAdopt.Visible = False
            llChangeAddress.Visible = False
            llChangeProtection.Visible = False
            LinkLabel1.Visible = False
            LinkLabel2.Visible = False
            llSetTime.Visible = False


            tsmExtras.Visible = False

            ' The first tree node is removed because it has no data behind it when there is no
            ' live device.
            Me.TreeView1.Nodes(0).Remove()

            Me.Device = New IxlaVia.HM77("H"c)

            ' The file fills Device.Properties; on failure the form still opens with default
            ' values and an error status.
            If Me.Device.LoadFromXML(Filename, Me.Device.Properties) Then
                Me.lblStatus.Text = ""
                Me.Text += " - " & IO.Path.GetFileName(Filename)
            Else
                Me.lblStatus.Text = LNG("$058Fehler in der Datei")
            End If

            PropertiesBinding.DataSource = Me.Device.Properties
            StatusInfoBinding.DataSource = Me.Device.StatusInfo
            ' Only the first probe of the measurement block is bound.
            ProbeBinding.DataSource = Me.Device.Measure.Probe(0)
            MeasureBinding.DataSource = Me.Device.Measure
            MFGBinding.DataSource = Me.Device.MFG

            InitTextBoxValidation(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#End Region

#Region " Form handling "

    Public Overrides Sub DoRetry()

        ' RunWorkerAsync throws if the worker is still busy, so a retry is only valid after the
        ' previous read has completed.
        Me.CommunicationStatus = eStatus.InProgress

        'Start worker-thread
        ThreadWorker.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' An empty unit interface address means the unit is reached through its master, so the
    ''' master's interface type and address are used. Interface codes 0, 1 and 2 select serial, USB
    ''' and TCP. Any other code leaves PortType unchanged.
    ''' </summary>
    Public Shared Sub SetPortSettings(ByVal IniIndex As Integer, ByRef DeviceRef As IxlaVia.HM77)

        Try

            ' The bus address is always taken from the unit entry, even when the port comes from
            ' the master.
            DeviceRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress

            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                DeviceRef.Slave = True
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
                End If

                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                DeviceRef.Slave = False
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then
                    DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
                End If

                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Each read runs only if the previous one returned SUCCESS, so e.Result carries the code of
    ''' the first failing block, or SUCCESS if all five succeeded. If an exception is thrown, it is
    ''' logged and e.Result is not set.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Dim ret As IxlaVia.AsciiProtocol.eCODE

        Try
                ' The port settings are refreshed on every run, so INI changes take effect on the
                ' next retry.
                SetPortSettings(INI_Index, Device)

                ret = Me.Device.Read(Me.Device.StatusInfo)
                If (ret = AsciiProtocol.eCODE.SUCCESS) Then
                    ret = Me.Device.Read(Me.Device.MFG)
                End If
                If (ret = AsciiProtocol.eCODE.SUCCESS) Then
                    ret = Me.Device.Read(Me.Device.Measure)
                End If
                If (ret = AsciiProtocol.eCODE.SUCCESS) Then
                    ret = Me.Device.Read(Me.Device.Properties)
                End If
                If (ret = AsciiProtocol.eCODE.SUCCESS) Then
                    ret = Me.Device.Read(Me.Device.FDAInfo)
                End If

                e.Result = ret

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted

        Try
            ' This handler runs on the UI thread, so it can touch controls and bindings directly.
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = Global.HW4.MyBaseForm.eStatus.Success

                lblStatus.Text = LNG("$002OK")

                Text = Text + " " + Device.MFG.DeviceName

                ' The bindings are assigned only after a successful read, so controls show the
                ' device data rather than empty objects.
                PropertiesBinding.DataSource = Device.Properties
                StatusInfoBinding.DataSource = Device.StatusInfo
                ProbeBinding.DataSource = Device.Measure.Probe(0)
                MeasureBinding.DataSource = Device.Measure
                MFGBinding.DataSource = Device.MFG

                InitTextBoxValidation(Me)

                ' Nodes are removed from the highest index down, so removing node 6 or 5 does not
                ' shift the indices of the nodes still to be checked. For example, with cleaning
                ' and heating both disabled, nodes 6 and then 5 go, and index 4 still refers to
                ' the intended node.
                If Device.MFG.CleanEnable = False Then TreeView1.Nodes(6).Remove()
                If Device.MFG.HeatEnable = False Then TreeView1.Nodes(5).Remove()
                ' The node at index 4 is removed only when both DAC1 and DAC2 are disabled.
                If Device.MFG.DAC1Enable = False And Device.MFG.DAC2Enable = False Then TreeView1.Nodes(4).Remove()

                lblAddressData.Text = Format(Device.ReceiveAddress, "0")
                lblDeviceNameData.Text = Device.MFG.DeviceName

                lblFdaDate.Text = Device.FDAInfo.PropertyDate.ToShortDateString + " " + Device.FDAInfo.PropertyDate.ToShortTimeString
                ' The ID is zero-padded to eight digits, so 1234 is shown as "00001234".
                lblFdaId.Text = Format(Device.FDAInfo.PropertyID, "00000000")
                lblFWUpdDate.Text = Device.FDAInfo.UpdateDate.ToShortDateString + " " + Device.FDAInfo.UpdateDate.ToShortTimeString
                lblFWUpdID.Text = Format(Device.FDAInfo.UpdateID, "00000000")

                If Device.Properties.Protection = True Then
                    lblProtectionData.Text = Me.LNG("$005Ein")
                Else
                    lblProtectionData.Text = Me.LNG("$004Aus")
                End If

            Else
                CommunicationStatus = Global.HW4.MyBaseForm.eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub

    Private Sub frmHM77_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DoEvents keeps the message loop running while waiting, so the worker's completion
        ' callback can run on this thread and bind the data before handlers are added.
        While ThreadWorker.IsBusy
            System.Windows.Forms.Application.DoEvents()
        End While

        ' Handlers are attached only after the bindings are set, so filling the controls does not
        ' trigger them.
        AddHandlerToControls(Me)

        ' Adopt starts disabled, even after a successful read.
        btAdopt.Enabled = False

    End Sub

#End Region

    Private Sub InitLanguage(ByVal Contr As Control)

        Try
            ' INIT Language
            If Val(Contr.Tag) > 0 Then
                Dim Text As String = Var.INI.ReadLanguageFile("[form.HM77]", Format(Val(Contr.Tag), "000000"))
                If Text > "" Then Contr.Text = Text
            End If
            ' Recursion covers nested containers at any depth.
            If Contr.Controls.Count > 0 Then
                For Each ctrl As Control In Contr.Controls
                    InitLanguage(ctrl)
                Next
            End If
            ' The exact-type test means a class derived from MenuStrip or TreeView is not treated
            ' here; only its child controls are visited.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim mn As MenuStrip = CType(Contr, MenuStrip)
                For Each Menu As ToolStripMenuItem In mn.Items
                    InitMenu(Menu)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim tree As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In tree.Nodes
                    InitTreeNode(Node)
                Next
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        ' INIT Language
        Try
            ' Uses the same tag-to-key rule as controls, applied recursively to every child node.
            If Val(Node.Tag) > 0 Then
                Dim Text As String = Var.INI.ReadLanguageFile("[form.HM77]", Format(Val(Node.Tag), "000000"))
                If Text > "" Then Node.Text = Text
            End If

            For Each tm As TreeNode In Node.Nodes
                InitTreeNode(tm)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        ' INIT Language
        Try
            If Val(Menu.Tag) > 0 Then
                Dim Text As String = Var.INI.ReadLanguageFile("[form.HM77]", Format(Val(Menu.Tag), "000000"))
                If Text > "" Then Menu.Text = Text
            End If
            For Each tm As ToolStripItem In Menu.DropDownItems
                ' Separators and other non-menu items are skipped, but their siblings are still
                ' processed.
                If tm.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(tm, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' TextConst is "$" plus a three-digit key plus fallback text. For example, "$058Fehler in der
    ''' Datei" looks up key "000058". If that entry is empty, the result is "Fehler in der Datei",
    ''' because Remove(0, 4) drops the leading "$" and the key. A string shorter than four
    ''' characters throws and yields "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Dim str As String
        Dim num As Integer
        Try
            Dim Text As String
            ' Characters 1 to 3 hold the key, so "$058..." gives 58.
            num = CInt(Val(TextConst.Substring(1, 3)))
            If (num > 0) Then
                Text = Var.INI.ReadLanguageFile("[form.HM77]", Format(num, "000000"))
            End If
            ' When num is 0, Text is never assigned and stays Nothing, which VB's string equality
            ' treats as equal to "", so the fallback text is used.
            If (Text = "") Then
                Text = TextConst.Remove(0, 4)
            End If
            str = Text

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            str = "???"

        End Try

        Return str
    End Function

End Class
