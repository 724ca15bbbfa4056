' Shows and edits the settings of one LowDp device, either read live from the device or loaded
' from a saved file. The two device constructors set up the link (direct, through an HCC, or
' through a HygroLog) and start a background worker that reads five data blocks. The worker's
' completion handler runs back on the UI thread, binds Properties and StatusInfo to the form and
' fills the info labels; the Load handler waits for it before hooking up change tracking. The file
' constructor skips the device link, loads the XML into Properties and hides the write controls.
' Edits and address or protection changes set DataIsChanged and enable btAdopt for users with
' write rights, and write-protected actions go through CheckWriteProtection first.
Imports IxlaVia
Public Class frmLowDp

    Inherits MyBaseForm

    ''' <summary>
    ''' Device that every handler reads and writes; WithEvents lets WriteDataProgress follow its
    ''' writes. Its Properties, MFG, StatusInfo, Measure and FDA blocks are filled by the worker, or
    ''' only Properties from the file when offline.
    ''' </summary>
    Private WithEvents Device As LowDp
    ''' <summary>
    ''' Set once the protection password has been typed correctly or a new one has been set, so
    ''' CheckWriteProtection asks only once per form.
    ''' </summary>
    Private PasswordEntered As Boolean = False
    ''' <summary>
    ''' Set to True only by the constructor that opens a file.
    ''' </summary>
    Private OfflineMode As Boolean
    ''' <summary>
    ''' Index into StrUnit and StrMyUnitDB of the unit this form shows; the worker, the address
    ''' check and the serial change all read it.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Set by any edit, address change or protection change; no handler here sets it back to False.
    ''' </summary>
    Private DataIsChanged As Boolean
    ''' <summary>
    ''' Stays -1 until llChangeAddress accepts a new address, which then lies between 0 and 63.
    ''' </summary>
    Private NewAddress As Integer = -1

    Sub New()
        Try
            ' The unit index comes from StrTrv_.iMem; the other device constructor takes it as an
            ' argument and otherwise runs the same steps.
            INI_Index = StrTrv_.iMem

            ' InProgress is set before the worker starts, so the status reads as pending until the
            ' completion handler sets Success or Failed.
            CommunicationStatus = eStatus.InProgress
            Device = New LowDp(StrUnit(INI_Index).sUnitID)

            ' Any unit ID other than "f" is reached through an HCC, on the probe chosen in
            ' MyBaseForm.SelectedProbeNumber and at the unit's own baud rate.
            If StrUnit(INI_Index).sUnitID <> "f" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = MyBaseForm.SelectedProbeNumber

                ' Units with ID "K" switch from HCC to HygroLog. The exception is a PT100 option
                ' with a probe number above 2: it is marked Unsupported, and the constructor
                ' returns before the worker starts or the form is built.
                If StrUnit(INI_Index).sUnitID = "K" Then
                    If StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And MyBaseForm.SelectedProbeNumber > 2 Then
                        CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    Else
                        Device.CommViaHCC = False
                        Device.CommViaHygroLog = True
                    End If
                End If

            End If


            ' The reads start before InitializeComponent. The completion handler reaches the
            ' controls later on the UI thread, and frmLowDp_Load waits for the worker to finish.
            ThreadWorker.RunWorkerAsync()

            '#################################
            ' This call is required.
            InitializeComponent()
            '##### add code below #####

            InitForm()

            InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the parameterless constructor, except that the caller supplies the unit index
    ''' instead of StrTrv_.iMem.
    ''' </summary>
    Sub New(ByVal index As Integer)
        Try
            INI_Index = index

            CommunicationStatus = eStatus.InProgress
            Device = New LowDp(StrUnit(INI_Index).sUnitID)

            If StrUnit(INI_Index).sUnitID <> "f" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = MyBaseForm.SelectedProbeNumber
                If StrUnit(INI_Index).sUnitID = "K" Then
                    If StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And MyBaseForm.SelectedProbeNumber > 2 Then
                        CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    Else
                        Device.CommViaHCC = False
                        Device.CommViaHygroLog = True
                    End If
                End If
            End If


            ThreadWorker.RunWorkerAsync()

            '#################################
            ' This call is required.
            InitializeComponent()
            '##### add code below #####

            InitForm()

            InitLanguage(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Opens a saved settings file without a device link. The controls are built first because no
    ''' worker runs, and the device-write controls and the first tree node are removed.
    ''' </summary>
    Sub New(ByVal Filename As String)
        Try
            InitializeComponent()

            INI_Index = StrTrv_.iMem
            OfflineMode = True

            InitLanguage(Me)
            InitForm()

            btnOK.Visible = False
            btAdopt.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False
            TreeView1.Nodes(0).Remove()

            ' A device with ID "f" only holds the file data here; no port settings are applied and
            ' the worker is never started.
            Device = New LowDp("f")
            ' The file loads straight into Device.Properties, so the bindings set next show its
            ' values. On a load error the bindings still point at Properties and the status shows
            ' the file error.
            If Device.LoadFromXML(Filename, Device.Properties) Then
                lblStatus.Text = ""
                ' Only the file name is shown: "C:\cfg\a.DAT" gives "a.DAT".
                Text += " - " & IO.Path.GetFileName(Filename)
            Else
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If
            PropertiesBinding.DataSource = Device.Properties
            StatusInfoBinding.DataSource = Device.StatusInfo
            ' Validation is set up after the bindings, in the same order as in the completion
            ' handler of the online path.
            InitTextBoxValidation(Me)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the five-block read. CommunicationStatus goes back to InProgress first so the base
    ''' form treats the retry as pending.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' An empty unit interface address means the unit is reached through its master's interface, so
    ''' it is marked Slave and takes the master's port; otherwise it uses its own. Interface codes
    ''' 0, 1 and 2 map to RS232, USB and TCP/IP, and any other code leaves PortType as it was.
    ''' </summary>
    Public Shared Sub SetLowDpPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As LowDp)
        Try
            ' The address is copied in both cases; only the port choice depends on whether the
            ' unit has its own interface address.
            DeviceRef.Address = StrUnit(IniIndex).byUnitAddress

            If StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                DeviceRef.Slave = True
                If StrUnit(IniIndex).iMasterInterface = 0 Then DeviceRef.PortType = Communication.ePortType.COM
                If StrUnit(IniIndex).iMasterInterface = 1 Then DeviceRef.PortType = Communication.ePortType.USB
                If StrUnit(IniIndex).iMasterInterface = 2 Then DeviceRef.PortType = Communication.ePortType.TCP
                DeviceRef.PortAddress = StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                DeviceRef.Slave = False
                If StrUnit(IniIndex).iUnitInterface = 0 Then DeviceRef.PortType = Communication.ePortType.COM
                If StrUnit(IniIndex).iUnitInterface = 1 Then DeviceRef.PortType = Communication.ePortType.USB
                If StrUnit(IniIndex).iUnitInterface = 2 Then DeviceRef.PortType = Communication.ePortType.TCP
                DeviceRef.PortAddress = StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#Region "Thread Worker"

    ''' <summary>
    ''' Runs the device reads off the UI thread and is started by DoRetry and the two device
    ''' constructors. BackgroundWorker refuses RunWorkerAsync while IsBusy is True.
    ''' </summary>
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Reads Properties, MFG, StatusInfo, Measure and FDA in that order. A failed read repeats the
    ''' same block, because i is lowered before Next raises it again, and three failures in a row
    ''' end the loop. FailCnt goes back to 0 after each success, so two failures and then a success
    ''' on one block leave the full three tries for the next block.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork( _
     ByVal sender As System.Object, _
     ByVal e As System.ComponentModel.DoWorkEventArgs) _
     Handles ThreadWorker.DoWork

        Dim xState As AsciiProtocol.eCODE
        Try
            ' Port settings are applied inside the worker, so each retry from DoRetry uses the
            ' current StrUnit entry.
            SetLowDpPortSettings(INI_Index, Device)

            Dim FailCnt As Integer = 0

            For i As Integer = 0 To 4
                Select Case i
                    Case 0
                        xState = Device.Read(Device.Properties)
                    Case 1
                        xState = Device.Read(Device.MFG)
                    Case 2
                        xState = Device.Read(Device.StatusInfo)
                    Case 3
                        xState = Device.Read(Device.Measure)
                    Case 4
                        xState = Device.Read(Device.FDA)
                End Select
                ' 20 ms pause between good reads, 200 ms after a failure.
                If xState = AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    FailCnt = 0
                Else
                    Threading.Thread.Sleep(200)
                    ' A "K" unit waits an extra 500 ms only after the first failure on the
                    ' Properties block, which gives 700 ms before its first retry.
                    If StrUnit(INI_Index).sUnitID = "K" And i = 0 And FailCnt = 0 Then Threading.Thread.Sleep(500)
                    FailCnt += 1
                    i -= 1
                End If
                If FailCnt = 3 Then Exit For
            Next
            ' e.Result holds the code of the last read: SUCCESS when all five blocks were read, or
            ' the failing code after the three-failure exit, which the completion handler reports
            ' as a read error.
            e.Result = xState
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the reads. On success it points the binding sources at the
    ''' freshly read blocks and fills the labels; any other result sets Failed and shows a read
    ''' error, and the labels keep their current text.
    ''' </summary>
    Private Sub backgroundWorker1_completed( _
     ByVal sender As System.Object, _
     ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
     Handles ThreadWorker.RunWorkerCompleted
        Try
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                ' The bindings are set here rather than in InitForm, so the controls only show
                ' values read from this device.
                PropertiesBinding.DataSource = Device.Properties
                StatusInfoBinding.DataSource = Device.StatusInfo
                InitTextBoxValidation(Me)
                If Device.Properties.Protection Then
                    lblProtectionData.Text = LNG("$005Ein")

                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If

                ' An FDA or firmware-update date equal to the fixed default shows "--" with an
                ' empty ID. Otherwise the ID is padded to eight digits, so 1234 shows "00001234".
                If Device.FDA.PropertyDate = #1/1/2000# Then
                    lblFdaDate.Text = "--"
                    lblFdaId.Text = ""
                Else
                    lblFdaDate.Text = Device.FDA.PropertyDate.ToShortDateString & " " & Device.FDA.PropertyDate.ToShortTimeString
                    lblFdaId.Text = Format(Device.FDA.PropertyID, "00000000")
                End If

                If Device.FDA.UpdateDate = #1/1/2000# Then
                    lblFWUpdDate.Text = "--"
                    lblFWUpdID.Text = ""
                Else
                    lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString & " " & Device.FDA.UpdateDate.ToShortTimeString
                    lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")
                End If

                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblDeviceVersionData.Text = Device.Measure.Version
                lblHWVersionData.Text = Format(Device.MFG.HWVersion, "0")
                lblDeviceSerialData.Text = Device.Measure.Serialnumber
                ' The device ID is ProdID, a dash, and the whole seconds from a fixed reference
                ' date to ProdDate. For example, ProdID 12 with ProdDate 3600 seconds after that
                ' date shows "12-3600"; GenerateProtocoll writes the same value.
                lblDeviceID.Text = Format(Device.MFG.ProdID, "0") & "-" & Format(DateDiff(DateInterval.Second, #1/1/2007#, Device.MFG.ProdDate), "0")
                ' Shows the address the device reported; llChangeAddress overwrites this label
                ' with NewAddress after a change.
                lblAddressData.Text = Format(Device.ReceiveAddress, "0")
            Else
                CommunicationStatus = eStatus.Failed

                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Events"

    ''' <summary>
    ''' Waits until the worker is done, so the completion handler has bound the data before change
    ''' handlers are hooked. Values loaded before this point therefore do not count as edits, and
    ''' btAdopt starts disabled.
    ''' </summary>
    Private Sub frmLowDp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' DoEvents lets the RunWorkerCompleted callback run on this same thread during the
            ' wait; a plain blocking wait would hold it back.
            While ThreadWorker.IsBusy = True : Application.DoEvents() : End While
            AddHandlerToControls(Me)
            btAdopt.Enabled = False

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region

#Region "Language"
    ''' <summary>
    ''' Sets texts from section "[form.LowDp]" of the language file for this control and all its
    ''' children. A Tag with a numeric value above 0 becomes a six-digit key (Tag "15" reads
    ''' "000015"), and a non-empty entry replaces Text. Menu items and tree nodes are not child
    ''' controls, so MenuStrip, ContextMenuStrip and TreeView get their own walks; the type test is
    ''' exact, so derived types are not matched.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try

            If Val(Contr.Tag) > 0 Then
                Dim LanguageString As String = INI.ReadLanguageFile("[form.LowDp]", Format(Val(Contr.Tag), "000000"))
                If LanguageString > "" Then Contr.Text = LanguageString
            End If
            If Contr.Controls.Count > 0 Then
                For Each _Control As Windows.Forms.Control In Contr.Controls
                    InitLanguage(_Control)
                Next
            End If
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim _mnu As MenuStrip = DirectCast(Contr, MenuStrip)
                For Each _Menu As ToolStripMenuItem In _mnu.Items
                    InitMenu(_Menu)
                Next
            End If
            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim _mnu As ContextMenuStrip = DirectCast(Contr, ContextMenuStrip)
                For Each _Menu As ToolStripMenuItem In _mnu.Items
                    InitMenu(_Menu)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim _tvw As TreeView = DirectCast(Contr, TreeView)
                For Each _Node As Windows.Forms.TreeNode In _tvw.Nodes
                    InitTreeNode(_Node)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same Tag lookup for a tree node, then for its child nodes recursively.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As Windows.Forms.TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim LanguageString As String = INI.ReadLanguageFile("[form.LowDp]", Format(Val(Node.Tag), "000000"))
                If LanguageString > "" Then Node.Text = LanguageString
            End If
            For Each _Node As Windows.Forms.TreeNode In Node.Nodes
                InitTreeNode(_Node)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same Tag lookup for a menu item; drop-down entries that are not ToolStripMenuItem, such as
    ''' separators, are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim LanguageString As String = INI.ReadLanguageFile("[form.LowDp]", Format(Val(Menu.Tag), "000000"))
                If LanguageString > "" Then Menu.Text = LanguageString
            End If

            For Each _Menu As ToolStripItem In Menu.DropDownItems
                If _Menu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(_Menu)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' TextConst is "$", a three-digit key and a fallback text. "$002OK" looks up "000002". If that
    ''' entry is missing or empty, the "$" and the three digits are cut out and "OK" is returned. A
    ''' string too short to hold the key throws and yields "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            ' Characters two to four hold the key, so "$111Taupunkt (Dp)" looks up "000111"; a key
            ' of 0 skips the lookup and goes straight to the fallback text.
            Dim Index As Integer = Val(TextConst.Substring(1, 3))
            If Index > 0 Then LNG = INI.ReadLanguageFile("[form.LowDp]", Format(Index, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function
#End Region

#Region "PublicFunktion"
    ''' <summary>
    ''' Prepares the fixed parts of the form: optional panel backgrounds, the two combo lists with
    ''' their bindings, and the controls that depend on the license and on user rights.
    ''' </summary>
    Private Sub InitForm()
        Try
            If StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each background is scaled into a 510 x 300 bitmap. Using disposes the image
                ' loaded from disk, while the drawn bitmap stays alive as the panel background;
                ' pnlSystem and pnlSettings share one bitmap.
                Dim ImgBitmap As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim grafic As Graphics = Graphics.FromImage(ImgBitmap)

                grafic.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1b0.bmp")
                    grafic.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSystem.BackgroundImage = ImgBitmap
                pnlSettings.BackgroundImage = ImgBitmap
                grafic.Dispose()

                Dim _ImgBitmap As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim _grafic As Graphics = Graphics.FromImage(_ImgBitmap)

                _grafic.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    _grafic.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProbe.BackgroundImage = _ImgBitmap
                _grafic.Dispose()
            End If

            ' The combo lists carry display text in Name and the enum in Value. SelectedValue is
            ' bound to UnitTemp with OnPropertyChanged, so a new choice reaches Properties at once
            ' instead of on validation.
            Dim list As New List(Of Unit)

            list.Add(New Unit("°C", IxlaVia.LowDp.DeviceProperties.eTempUnit.Grad))
            list.Add(New Unit("°F", IxlaVia.LowDp.DeviceProperties.eTempUnit.Fahrenheit))
            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            cmbUnitTemperature.DataSource = list

            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Same pattern for the dew point or frost point choice, bound to
            ' Properties.Calculation, with names taken from the language file.
            Dim _list As New List(Of Calc)

            _list.Add(New Calc(LNG("$111Taupunkt (Dp)"), IxlaVia.LowDp.DeviceProperties.eCalculation.Taupunkt))
            _list.Add(New Calc(LNG("$112Frostpunkt (Fp)"), IxlaVia.LowDp.DeviceProperties.eCalculation.Frostpunkt))
            cbCalc.ValueMember = "Value"
            cbCalc.DisplayMember = "Name"
            cbCalc.DataSource = _list

            cbCalc.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)

            ' The serial-number menu item is shown only for the three license IDs tested here, and
            ' it is disabled again below for users without write rights.
            If StrLiscense.ByLiscenseID = 99 Or StrLiscense.ByLiscenseID = 98 Or StrLiscense.ByLiscenseID = 1 Then
                Me.SerienummerÄndernToolStripMenuItem.Visible = True
            End If

            ' Without write rights, OK, firmware update, serial change and protection change are
            ' blocked; btAdopt is kept off separately through meRight in each change handler.
            If Not meRight(eUserRights.WriteToDevice) Then
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                SerienummerÄndernToolStripMenuItem.Enabled = False
                llChangeProtection.Visible = False
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Brings to the front the Panel2 panel whose Name equals the selected node's Name, so node
    ''' names and panel names must match.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each Node As Panel In SplitContainer1.Panel2.Controls
                If Node.Name = e.Node.Name Then Node.BringToFront()
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' OK and Adopt both call WriteDeviceData and differ only in the flag they pass.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        WriteDeviceData(True)
    End Sub

    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub

    ''' <summary>
    ''' Follows Device during a write. WriteIndex 0 resets and shows the bar; values up to MaxIndex
    ''' move it and show a percentage (3 of 12 gives "25%"); a value past MaxIndex hides it.
    ''' MaxIndex 0 returns at once, before any division.
    ''' </summary>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        Try
            If MaxIndex = 0 Then Exit Sub

            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
                lblStatus.Text = LNG("$050Writing")
            ElseIf WriteIndex <= MaxIndex Then
                lblStatus.Text = LNG("$050Writing") & " " & Format((WriteIndex / MaxIndex) * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If


            ' The refresh and DoEvents repaint the status strip while the write keeps the UI
            ' thread busy.
            StatusStrip1.Refresh()
            Application.DoEvents()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the device is unprotected or the password was already accepted on this
    ''' form. Otherwise it asks for the password: a match is remembered in PasswordEntered, and a
    ''' wrong entry shows an error. An empty or cancelled entry returns False without a message, and
    ''' so does an exception, since False is the function's default value.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If Not PasswordEntered And Device.Properties.Protection Then
                Dim result As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If result > "" Then
                    ' Exact, case-sensitive comparison of the trimmed entry with the password read
                    ' from the device.
                    If result = Device.Properties.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Picks a new bus address for the unit without sending it; the value only goes into
    ''' NewAddress, the label and the changed flag.
    ''' </summary>
    Private Sub llChangeAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim i As Integer
        Dim result As String
        Dim regex As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
        Dim AddressUsed As Boolean = False
        Try
            If Not CheckWriteProtection() Then Exit Sub
            result = InputBox(LNG("$051Adresse eingeben"))
            If result > "" Then
                ' Accepts one or two digits up to 63: "7" and "63" pass, while "64" and "007" only
                ' beep.
                If Not regex.IsMatch(result) Or Val(result) > 63 Then
                    Beep()
                Else
                    Dim PortInterface As Integer
                    Dim PortInterfaceAdr As String
                    ' The unit's interface is found the same way as in SetLowDpPortSettings: the
                    ' master's interface is used when the unit's own interface address is empty.
                    If StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                        PortInterface = StrUnit(INI_Index).iMasterInterface
                        PortInterfaceAdr = StrUnit(INI_Index).sMasterInterfaceAdr
                    Else
                        PortInterface = StrUnit(INI_Index).iUnitInterface
                        PortInterfaceAdr = StrUnit(INI_Index).sUnitInterfaceAdr
                    End If
                    ' A StrUnit entry from index 1 upward with the same address on the same
                    ' interface type and interface address counts as a conflict, whether that
                    ' interface is the entry's master or its own; entry 0 is not checked.
                    For i = 1 To StrUnit.Length - 1
                        If StrUnit(i).byUnitAddress = Val(result) Then
                            If PortInterface = StrUnit(i).iMasterInterface AndAlso PortInterfaceAdr = StrUnit(i).sMasterInterfaceAdr Then AddressUsed = True
                            If PortInterface = StrUnit(i).iUnitInterface AndAlso PortInterfaceAdr = StrUnit(i).sUnitInterfaceAdr Then AddressUsed = True
                        End If
                    Next
                    If AddressUsed Then
                        MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                        Exit Sub
                    End If
                    ' The address is only held on the form here; btAdopt is enabled so the change
                    ' can be written.
                    NewAddress = CInt(Val(result))
                    lblAddressData.Text = NewAddress.ToString
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Turns write protection on or off in Device.Properties only; nothing is sent here, and the
    ''' change is marked as pending through DataIsChanged and btAdopt.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            Dim result As String
            If Not Device.Properties.Protection Then
                ' Turning protection on needs a non-empty password. That password becomes the
                ' device password and also counts as entered, so the next write does not ask for
                ' it.
                result = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If result > "" Then
                    Device.Properties.Password = result
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                result = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If result > "" Then
                    ' And binds tighter than Or, so protection is lifted for the stored password,
                    ' or for the literal word tested here while StatusInfo.PowerupTime reads below
                    ' 60.
                    If result = Device.Properties.Password Or Device.StatusInfo.PowerupTime < 60 And result = "!resume!" Then
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a protocol for a new unit when either setting asks for one: bNewUnitProcoll keeps the
    ''' file and logs user events for it, and bNewUnitProcollOpen shows it in a viewer.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If StrHW4Set.bNewUnitProcollOpen Or StrHW4Set.bNewUnitProcoll Then
                Dim _Filename As String = GenerateProtocoll(StrHW4Set.bNewUnitProcoll)
                If StrHW4Set.bNewUnitProcollOpen Then
                    Dim _Viewer As New frmShowTextFile(_Filename)
                    _Viewer.Show()
                    _Viewer.Owner = frmMain.GetMainRef
                End If
                ' When only the viewer is wanted, the file is deleted after a one-second wait. Its
                ' attributes are reset first because GenerateProtocoll leaves it read-only, and
                ' File.Delete fails on a read-only file.
                If Not StrHW4Set.bNewUnitProcoll Then
                    Threading.Thread.Sleep(1000)
                    Dim _finfo As New IO.FileInfo(_Filename)
                    If _finfo.Exists Then _finfo.Attributes = IO.FileAttributes.Normal
                    IO.File.Delete(_Filename)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Writes a text protocol of the device identity, settings and alarm limits, adds a checksum
    ''' through INI.AddChkSum, marks the file read-only and returns its path. Any error returns an
    ''' empty string instead. UserEvent adds two user-event entries, one for the file and one for
    ''' its checksum.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim wFile As System.IO.StreamWriter = Nothing
        Try
            GenerateProtocoll = ""
            Dim Filename As String = ""
            Dim SerialNumber As String = lblDeviceSerialData.Text & "_CNF"
            Dim Extention As String
            Dim FilePathName As String
            Dim i As Integer
            Dim Index As String
            Dim s As String = "__________________________________________________"

            ' The extension follows sNewProtocoOpenWith: ".doc" for "DOC" and ".txt" for anything
            ' else; the content is plain text either way.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                Extention = ".doc"
            Else
                Extention = ".txt"
            End If
            FilePathName = StrHW4Set.sDefaultPathProtokollFile & "\"

            ' Takes the first free name serial_CNF_n, counting n from 0: if "123_CNF_0.txt"
            ' exists, the file becomes "123_CNF_1.txt". Str puts a leading space before positive
            ' numbers, hence the Trim. If every name is taken, the loop ends on the last one.
            For i = 0 To 99999
                Index = Str(i).Trim
                Filename = FilePathName & SerialNumber & "_" & Index & Extention
                If Not System.IO.File.Exists(Filename) Then Exit For
            Next
            ' Written in the system default code page; append False overwrites any file of the
            ' same name.
            wFile = New System.IO.StreamWriter(Filename, False, System.Text.Encoding.Default)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))         '#1a START
            wFile.WriteLine(s)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))         '#1b Programm
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))     '#1d Topic Datum/Zeit
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))     '#1d Topic Datum/Zeit
            wFile.WriteLine(s)
            wFile.WriteLine(LNG("$030SystemInfo"))
            wFile.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            wFile.WriteLine(LNG("$041Version") & " : " & Device.Measure.Version)
            wFile.WriteLine(LNG("$042Serienummer") & " : " & Device.Measure.Serialnumber)
            ' Same device ID as lblDeviceID: ProdID, a dash, and the seconds since the fixed
            ' reference date.
            wFile.WriteLine(LNG("$049ID") & " : " & Device.MFG.ProdID & "-" & DateDiff(DateInterval.Second, #1/1/2007#, Device.MFG.ProdDate))
            ' Writes Device.Address, the address SetLowDpPortSettings copied from StrUnit, not a
            ' pending NewAddress.
            wFile.WriteLine(LNG("$044Adresse") & " : " & Device.Address)
            If Not Device.Properties.Protection Then wFile.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            If Device.Properties.Protection Then wFile.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
            wFile.WriteLine(s)
            wFile.WriteLine(LNG("$035Einstellungen"))
            wFile.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            If Device.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.Taupunkt Then
                wFile.WriteLine(LNG("$154Taupunkt") & " : " & Device.Properties.CalcUnitString)
            ElseIf Device.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.Frostpunkt Then
                wFile.WriteLine(LNG("$153Frostpunkt") & " : " & Device.Properties.CalcUnitString)
            End If
            ' The temperature unit text comes from the selected Unit item of the combo.
            wFile.WriteLine(LNG("$136Temp") & " : " & cmbUnitTemperature.SelectedItem.Name)
            wFile.WriteLine(LNG("$308Driftkompensation") & " : " & IIf(Device.Properties.ZeroCompEnable, LNG("$005Ein"), LNG("$004Aus")))
            wFile.WriteLine(s)
            wFile.WriteLine(LNG("$032Fühler"))
            Dim Labeltext As String
            ' Labeltext begins each Alarm3 line and stays empty when Calculation matches neither
            ' value.
            If Device.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.Taupunkt Then
                Labeltext = LNG("$154Taupunkt")
            ElseIf Device.Properties.Calculation = IxlaVia.LowDp.DeviceProperties.eCalculation.Frostpunkt Then
                Labeltext = LNG("$153Frostpunkt")
            End If
            ' Alarm3 holds the dew or frost point limits and Alarm2 the temperature limits; a
            ' disabled alarm prints Off for all three of its values.
            If Not Device.Properties.Alarm3Enable Then
                wFile.WriteLine(Labeltext & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                wFile.WriteLine(Labeltext & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                wFile.WriteLine(Labeltext & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                wFile.WriteLine(Labeltext & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm3Low)
                wFile.WriteLine(Labeltext & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm3Hi)
                wFile.WriteLine(Labeltext & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm3Hy)
            End If
            If Not Device.Properties.Alarm2Enable Then
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm2Low)
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm2Hi)
                wFile.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm2Hy)
            End If

            wFile.WriteLine(s)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version)   '#6a
            ' The license ID is padded to two digits and the license serial number to eight.
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl Then
                wFile.WriteLine(s)
                wFile.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                wFile.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            wFile.WriteLine(s)
            wFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031")) '#7 END
            ' The writer is closed before the checksum is added and the read-only flag is set,
            ' since both need the finished file.
            wFile.Close()

            Dim AddChkResult As String = INI.AddChkSum(Filename, False)

            Dim MyFileInfo As New System.IO.FileInfo(Filename)
            If MyFileInfo.Exists Then
                ' The file is set read-only after the checksum; CheckMakeProtokoll resets this
                ' before deleting the file.
                MyFileInfo.Attributes = System.IO.FileAttributes.ReadOnly
            End If
            If UserEvent Then
                INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, Filename)     'Protokoll erstellt
                INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, AddChkResult) 'CheckSumme
            End If

            Return Filename

        Catch ex As Exception
            If wFile IsNot Nothing Then wFile.Close()
            GenerateProtocoll = ""
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function


#End Region

#Region "Button Events"

    ''' <summary>
    ''' Loads a settings file into a separate DeviceProperties and copies over only the alarm
    ''' limits, description, humidity unit and temperature unit. Protection, password, calculation
    ''' and every other value read from the device stay unchanged, and ResetBindings then refreshes
    ''' the controls.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim Fdlg As New OpenFileDialog

        Try
            Dim result As String = LNG("$070Konfig") & " (*.DAT)|*.DAT|" & LNG("$071Alles") & " (*.*)|*.*"
            Fdlg.Title = LNG("$072Datei öffnen")
            Fdlg.Filter = result
            If StrHW4Set.DirectoryProperties = "" Then
                Fdlg.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                Fdlg.InitialDirectory = StrHW4Set.DirectoryProperties
            End If
            If Fdlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim MeasProp As LowDp.DeviceProperties = New LowDp.DeviceProperties
                If Device.LoadFromXML(Fdlg.FileName, MeasProp) Then
                    Device.Properties.Alarm1Enable = MeasProp.Alarm1Enable
                    Device.Properties.Alarm1Hi = MeasProp.Alarm1Hi
                    Device.Properties.Alarm1Hy = MeasProp.Alarm1Hy
                    Device.Properties.Alarm1Low = MeasProp.Alarm1Low

                    Device.Properties.Alarm2Enable = MeasProp.Alarm2Enable
                    Device.Properties.Alarm2Hi = MeasProp.Alarm2Hi
                    Device.Properties.Alarm2Hy = MeasProp.Alarm2Hy
                    Device.Properties.Alarm2Low = MeasProp.Alarm2Low

                    Device.Properties.Alarm3Enable = MeasProp.Alarm3Enable
                    Device.Properties.Alarm3Hi = MeasProp.Alarm3Hi
                    Device.Properties.Alarm3Hy = MeasProp.Alarm3Hy
                    Device.Properties.Alarm3Low = MeasProp.Alarm3Low

                    Device.Properties.Description = MeasProp.Description
                    Device.Properties.HumiUnit = MeasProp.HumiUnit
                    Device.Properties.UnitTemp = MeasProp.UnitTemp

                    lblStatus.Text = LNG("$002OK")
                    ' The folder of the chosen file is remembered as the starting folder for the
                    ' open, save and firmware dialogs.
                    StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(Fdlg.FileName)

                    PropertiesBinding.ResetBindings(False)
                Else
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If

            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim Fdlg As New SaveFileDialog

        Try
            ' Moving focus off the edited control lets its validation and data binding run, so its
            ' last value is in Properties before the save.
            btnCancel.Focus()

            Application.DoEvents()

            Dim result As String = LNG("$070Konfig") & " (*.DAT)|*.DAT|" & LNG("$071Alles") & " (*.*)|*.*"
            Fdlg.Title = LNG("$073Datei speichern")
            Fdlg.Filter = result
            If StrHW4Set.DirectoryProperties = "" Then
                Fdlg.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                Fdlg.InitialDirectory = StrHW4Set.DirectoryProperties
            End If
            If Fdlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(Fdlg.FileName)
                ' Only Properties is saved to the file.
                Device.SaveToXML(Fdlg.FileName, Device.Properties)
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Firmware update: checks protection, asks for confirmation, checks the file against this
    ''' device, then flashes it and records the update in the FDA block.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim Fdlg As New OpenFileDialog
        Try
            If Not CheckWriteProtection() Then Exit Sub
            If MsgBox(LNG("$066Während des Firmware Update darf das Gerät nicht ausgeschaltet werden! Weiterfahren?"), MsgBoxStyle.YesNo, LNG("$067Firmware Update")) = MsgBoxResult.Yes Then
                Fdlg.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
                If StrHW4Set.DirectoryProperties = "" Then
                    Fdlg.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
                Else
                    Fdlg.InitialDirectory = StrHW4Set.DirectoryProperties
                End If
                If Fdlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Dim Filename As String = System.IO.Path.GetFileName(Fdlg.FileName)
                    Dim fileExtension As String = System.IO.Path.GetExtension(Filename)

                    Dim result As Boolean = False
                    ' Only .hex and .rof files are checked; any other extension leaves result
                    ' False and nothing further happens.
                    If fileExtension.ToLower.Equals(".hex") Then
                        result = checkHexFile(Fdlg.FileName)
                    ElseIf fileExtension.ToLower.Equals(".rof") Then
                        result = checkRofFile(Fdlg.FileName)
                    End If

                    If result = True Then
                        lblStatus.Text = LNG("$059Erase..")
                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        Me.Refresh()

                        If Device.FirmwareUpdate(Fdlg.FileName) Then

                            ' After a successful flash it waits 2 s, stamps the FDA block with the
                            ' current time and the license serial number, and writes the block,
                            ' trying once more after 1 s if the first write fails. The labels show
                            ' the new stamp whatever the second write returns.
                            Threading.Thread.Sleep(2000)
                            Device.FDA.UpdateDate = Now
                            Device.FDA.UpdateID = StrLiscense.lLiscenseSNR

                            Dim MyState As AsciiProtocol.eCODE = Device.Write(Device.FDA, -1)
                            If MyState <> AsciiProtocol.eCODE.SUCCESS Then
                                Threading.Thread.Sleep(1000)
                                MyState = Device.Write(Device.FDA, -1)
                            End If

                            lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString & " " & Device.FDA.UpdateDate.ToShortTimeString
                            lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")

                            ' Measure is read again so the label shows the version now on the
                            ' device.
                            If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then lblDeviceVersionData.Text = Device.Measure.Version

                            lblStatus.Text = LNG("$060Update beendet")
                            INI.WriteUserEvt(Now, Var.eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & Filename)

                        Else
                            lblStatus.Text = LNG("$061Error")
                            pbProgress.Visible = False

                        End If

                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a protocol without user events and opens it in a viewer owned by the main form; an
    ''' empty result means writing failed, and then no viewer is shown.
    ''' </summary>
    Private Sub tsmProtokoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProtokoll.Click
        Try
            Dim result As String = GenerateProtocoll(False)
            If result > "" Then
                Dim _Viewer As New frmShowTextFile(result)
                _Viewer.Show()
                _Viewer.Owner = frmMain.GetMainRef
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Change Input"

    ''' <summary>
    ''' Hooks HandleControlChange to every text box, combo box, check box and radio button under the
    ''' given control, recursing into the listed container types only. Reusing the parameter as the
    ''' loop variable changes only the local copy.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Windows.Forms.Control)
        For Each TempControl In TempControl.Controls
            If TypeOf TempControl Is TextBox Or TypeOf TempControl Is MaskedTextBox Or TypeOf TempControl Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf TempControl Is ComboBox Then
                AddSpecialHandlerComboBox(TempControl)
            ElseIf TypeOf TempControl Is CheckBox Then
                AddSpecialHandlerCheckBox(TempControl)
            ElseIf TypeOf TempControl Is RadioButton Then
                AddSpecialHandlerRadioButton(TempControl)

            ElseIf TypeOf TempControl Is Panel Or _
                    TypeOf TempControl Is GroupBox Or _
                    TypeOf TempControl Is TabControl Or _
                    TypeOf TempControl Is TabPage Or _
                    TypeOf TempControl Is SplitContainer Or _
                    TypeOf TempControl Is FlowLayoutPanel Or _
                    TypeOf TempControl Is TableLayoutPanel Then
                AddHandlerToControls(TempControl)
            End If

        Next
    End Sub

    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' Any hooked edit marks the data as changed, and btAdopt is enabled only for users with write
    ''' rights.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
    End Sub

#End Region


#Region "Probe"

    ''' <summary>
    ''' Accepts a .rof container only when all its fields are present, this device's ID is in its
    ''' list, and the running firmware version is at least its minimum version.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim Filename As String = System.IO.Path.GetFileName(filePath)
        Dim Data As FirmwareContainer = FirmwareContainer.LoadFromFile(filePath)

        With Data
            If .FirmwareData Is Nothing Or .FirmwareFileName Is Nothing Or .FirmwareVersion Is Nothing Or .MinUpdateVersion Is Nothing Or .MaxLineLenght = 0 Or .StartChar Is Nothing Or .ValidDeviceIDs Is Nothing Then
                lblStatus.Text = LNG("$074keine gültige Datei")
                Return False
            End If
        End With

        ' Device IDs may be separated by comma, semicolon or space, so "A1,B2;C3" gives three
        ' entries. The device matches when IDChar followed by DeviceID equals one of them.
        Dim list As New List(Of String)(Data.ValidDeviceIDs.Split(","c, ";"c, " "c))

        If Not list.Contains(Device.MFG.IDChar & Device.MFG.DeviceID) Then
            lblStatus.Text = LNG("$306Firware nicht für diese Gerät")
            Return False
        End If

        ' The version text loses every "V" and "B" and is cut at the first dash, so "V1.20-3" is
        ' compared as "1.20" against MinUpdateVersion.
        If Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-")(0), 0) < Tools.GetSingleFromString(Data.MinUpdateVersion, 100) Then
            lblStatus.Text = LNG("$307Aktuelle Firmware kann nicht updatet werden")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' A .hex file is accepted when its file name starts with the trimmed device name; the
    ''' comparison is case-sensitive.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim Filename As String = System.IO.Path.GetFileName(filePath)

        If Filename.StartsWith(Device.MFG.DeviceName.Trim) Then
            Return True
        Else
            lblStatus.Text = LNG("$074keine gültige Datei")
            Return False
        End If
    End Function

#End Region


    ''' <summary>
    ''' Item for cmbUnitTemperature. The combo reads Name and Value by property name through
    ''' DisplayMember and ValueMember, so both must stay public properties.
    ''' </summary>
    Private Class Unit
        Private myName As String
        Private myValue As IxlaVia.LowDp.DeviceProperties.eTempUnit

        Public Sub New(ByVal Name As String, ByVal Value As IxlaVia.LowDp.DeviceProperties.eTempUnit)
            Me.myName = Name
            Me.myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return Me.myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.LowDp.DeviceProperties.eTempUnit
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as Unit, for the calculation combo.
    ''' </summary>
    Private Class Calc
        Private myName As String
        Private myValue As IxlaVia.LowDp.DeviceProperties.eCalculation

        Public Sub New(ByVal Name As String, ByVal Value As IxlaVia.LowDp.DeviceProperties.eCalculation)
            Me.myName = Name
            Me.myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return Me.myName
            End Get
        End Property

        Public ReadOnly Property Value() As IxlaVia.LowDp.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Writes a new serial number straight to the device, outside the Adopt path.
    ''' </summary>
    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim regex As New System.Text.RegularExpressions.Regex("^[0-9]{1,8}$")
        Dim result As String
        Try
            result = InputBox(LNG("$230Serienummer eingeben") & vbCrLf & vbCrLf & LNG("$231Vorsicht, Garantieverlust"))
            If result = "" Then Exit Sub
            If Not regex.IsMatch(result) Then
                MsgBox(LNG("$232ungültige Serienummer (Nur Zahlen)"))
            Else
                ' The input is padded to eight digits and prefixed with "00", so "4711" becomes
                ' "0000004711". Substring keeps at most eight digits, which the regex already
                ' ensures.
                result = "00" & result.PadLeft(8, "0"c).Substring(0, 8)
                Device.MFG.SerialNumber = result
                ' WriteMode tells the MFG write that this is a serial-number change.
                Device.MFG.WriteMode = IxlaVia.LowDp.DeviceMFG.eWriteMode.ChangeSerialNumber
                If Device.Write(Device.MFG, -1) = AsciiProtocol.eCODE.SUCCESS Then
                    MsgBox(LNG("$233Neue Serienummer geschrieben (" & result & ")"))
                    ' The stored unit records take the new serial only when the device is
                    ' connected without HCC or HygroLog.
                    If Not Device.CommViaHCC And Not Device.CommViaHygroLog Then
                        StrUnit(INI_Index).sUnitSerialNumber = result
                        StrMyUnitDB(INI_Index).MySerieNummer = result
                    End If
                    lblDeviceSerialData.Text = result
                Else
                    MsgBox(LNG("$234Kommunikationsfehler"))
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(sender As Object, e As EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_LowDp)
    End Sub
    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        ' The About dialog is modal and is disposed after it closes.
        Dim _Dialog As New frmabout
        _Dialog.ShowDialog()
        _Dialog.Dispose()
    End Sub
    ''' <summary>
    ''' Closes with DialogResult Cancel; nothing is written to the device here.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Also closes through MouseUp when BindingValid is False, so Cancel still closes the form
    ''' while a bound value is invalid.
    ''' </summary>
    Private Sub btnCancel_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCancel.MouseUp
        If Not Me.BindingValid Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub


#End Region

End Class
