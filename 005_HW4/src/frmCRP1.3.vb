' Shows and edits the settings of one device, either read live from a configured unit or loaded
' from an XML file. The unit constructor builds the device objects from its ini entry, hooks
' change handlers and starts a BackgroundWorker. DoWork reads measurement, manufacturer and
' property data in that order, ProgressChanged binds each group as soon as it arrives, and
' RunWorkerCompleted sets the status and refreshes the unbound labels. The file constructor skips
' the worker and binds the loaded properties at once. _ChangedFlag is the shared "pending edits"
' state: edits set it, a finished read resets it, and it decides whether btAdopt may be enabled.
Imports System.ComponentModel
Imports IxlaVia.DeviceBase

Partial Public Class frmCRP1
    Inherits MyBaseForm

    ''' <summary>
    ''' Signalled when a new write-protection password has been entered in
    ''' llChangeProtection_LinkClicked.
    ''' </summary>
    Private _PasswordEntered As New Threading.ManualResetEvent(False)

    ''' <summary>
    ''' Used as a thread-safe boolean for "the user has unsaved edits"; SetChangedFlag and the
    ''' protection and address handlers set it, ThreadWorker_Completed resets it, and
    ''' WaitOne(TimeSpan.Zero) reads it without blocking.
    ''' </summary>
    Private _ChangedFlag As New Threading.ManualResetEvent(False)

    ''' <summary>
    ''' Builds the form for entry iniIndex of IniFile.StrUnit and starts reading the unit at once;
    ''' InitForm does not use _IniIdx, so it may run before the index is stored.
    ''' </summary>
    Public Sub New(ByVal iniIndex As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        InitForm()

        ' Must be set before the worker starts, because DoWork passes it to SetCRP1PortSettings.
        _IniIdx = iniIndex

        ' initialize all components and control data connection
        _Device = New IxlaVia.C1RP(CChar(IniFile.StrUnit(_IniIdx).sUnitID))
        ' Taken from the device instead of being created here, unlike the file constructor, which
        ' builds its own DeviceMeasurement.
        _DeviceMeasure = _Device.Measure
        _DeviceMFG = New IxlaVia.C1RP.DeviceMFG
        _DeviceProps = New IxlaVia.C1RP.DeviceProperties

        ' register events from device class
        AddHandler _Device.WriteDataProgress, AddressOf OnDeviceWriteDataProgress
        ' Handlers are attached before the read, so the DataSource assignments in ProgressChanged
        ' can set _ChangedFlag; ThreadWorker_Completed therefore resets the flag afterwards so
        ' that freshly read data does not count as an edit.
        AddEventHandlers()

        ' Start the worker thread to perform a communication
        _ThreadWorker = New BackgroundWorker
        _ThreadWorker.WorkerSupportsCancellation = True
        _ThreadWorker.WorkerReportsProgress = True

        ' The DoWork, ProgressChanged and RunWorkerCompleted handlers are wired through Handles on
        ' _ThreadWorker, so each new instance assigned to the field is connected automatically.
        _ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs the full three-stage read again on a fresh worker; the status is set to InProgress here
    ''' so the UI shows it before DoWork starts.
    ''' </summary>
    Public Overrides Sub DoRetry()

        MyBase.DoRetry()

        ' restart communication
        CommunicationStatus = eStatus.InProgress
        _ThreadWorker = New BackgroundWorker
        _ThreadWorker.WorkerSupportsCancellation = True
        _ThreadWorker.WorkerReportsProgress = True
        _ThreadWorker.RunWorkerAsync()
    End Sub

    Public Sub New()
        ' Uses StrTrv_.iMem as the ini index.
        Me.New(StrTrv_.iMem)
    End Sub

    ''' <summary>
    ''' Opens a settings file without any communication: no worker is started, and the controls that
    ''' write to or reprogram a device are hidden.
    ''' </summary>
    Public Sub New(ByVal file As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        InitForm()

        _IniIdx = StrTrv_.iMem
        _Device = New IxlaVia.C1RP()
        _DeviceMeasure = New DeviceMeasurement(6, 6)
        _DeviceMFG = New IxlaVia.C1RP.DeviceMFG
        _DeviceProps = New IxlaVia.C1RP.DeviceProperties

        ' initialize all components and control data connection
        AddEventHandlers()

        ' hide controls not needed
        btnOK.Visible = False
        btAdopt.Visible = False
        llChangeNetAddress.Visible = False
        llChangeProtection.Visible = False

        ' Removes the first top-level node, the system info that only the unit gives; the last,
        ' Relais, holds settings of the file.
        tvNavigation.Nodes.RemoveAt(0)

        ' If loading fails, the newly constructed _DeviceProps is still bound below, so the form
        ' shows its defaults together with the error status.
        If IxlaVia.DeviceBase.LoadFromXML(file, _DeviceProps) Then
            tslblStatus.Text = ""
            ' Only the file name is shown, e.g. "dir\set.xml" gives "set.xml".
            Me.Text &= " - " & IO.Path.GetFileName(file)
        Else
            tslblStatus.Text = LNG(18, "Fehler in der Datei")
        End If

        ' In unit mode this binding happens in ThreadWorker_ProgressChanged instead, once stage 2
        ' has been read.
        DevicePropertiesBindingSource.DataSource = _DeviceProps
        UpdateUnboundDeviceData()

        BindManualProperties()
    End Sub


    ''' <summary>
    ''' Reads the three data groups in a staged loop: readDataClass 0 is the measurement, 1 is the
    ''' manufacturer data, 2 is the properties, and 3 leaves the loop. A success reports the stage
    ''' and moves on with the error count cleared, while a failure waits 500 ms and retries the same
    ''' stage. For example, if stage 1 fails four times in a row, the loop ends with that error code
    ''' and stage 2 is never read.
    ''' </summary>
    Private Sub ThreadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles _ThreadWorker.DoWork
        Try
            CommunicationStatus = eStatus.InProgress
            ' read all available data
            SetCRP1PortSettings(_IniIdx, _Device)
            ' Starts at 0 through VB's default initialisation, so reading begins with the
            ' measurement.
            Dim readDataClass As Integer
            Dim readDataError As Integer
            Dim readError As IxlaVia.AsciiProtocol.eCODE
            readError = 0
            readDataError = 0
            ' The loop continues after 1, 2 or 3 consecutive failures and ends on the 4th, which
            ' gives at most four attempts per stage.
            Do
                Select Case (readDataClass)
                    Case 0 'Messewerte lesen
                        readError = _Device.Read(_DeviceMeasure)
                    Case 1 'daten vom Fühler
                        readError = _Device.Read(_DeviceMFG)
                    Case 2 'daten aus dem Datenlogger lesen
                        readError = _Device.Read(_DeviceProps)
                    Case Else
                        Exit Do
                End Select

                If (readError = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
                    ' update visuals
                    _ThreadWorker.ReportProgress(readDataClass)
                    readDataClass += 1
                    readDataError = 0
                Else
                    readDataError += 1
                    ' error occured, try again
                    Threading.Thread.Sleep(500)
                End If
            Loop Until (readDataError > 3)
            ' Holds SUCCESS only when Exit Do was reached after stage 2 succeeded; otherwise it
            ' holds the last failing code.
            e.Result = readError
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' Binds each group as it arrives, so data read before a later failure is still shown.
    ''' </summary>
    Private Sub ThreadWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
        Handles _ThreadWorker.ProgressChanged
        If (e.ProgressPercentage = 0) Then
            DeviceMeasurementBindingSource.DataSource = _DeviceMeasure
        ElseIf (e.ProgressPercentage = 1) Then
            DeviceMFGBindingSource.DataSource = _DeviceMFG
        ElseIf (e.ProgressPercentage = 2) Then
            DevicePropertiesBindingSource.DataSource = _DeviceProps
        End If
    End Sub

    ''' <summary>
    ''' Both branches finish by clearing _ChangedFlag and disabling btAdopt, discarding any change
    ''' marks that the binding updates caused during the read.
    ''' </summary>
    Private Sub ThreadWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles _ThreadWorker.RunWorkerCompleted
        If (CType(e.Result, IxlaVia.AsciiProtocol.eCODE) = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
            CommunicationStatus = eStatus.Success
            tslblStatus.Text = LNG(15, "OK")

            UpdateUnboundDeviceData()
            BindManualProperties()
            ' The UI refresh timer runs only after a complete successful read.
            tmrUpateUi.Enabled = True
        Else
            CommunicationStatus = eStatus.Failed
            tslblStatus.Text = LNG(16, "Kommunikationsfehler")
        End If
        _ChangedFlag.Reset()
        btAdopt.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the labels that are not data-bound; it is also called after each local protection or
    ''' address change so that they match _DeviceProps.
    ''' </summary>
    Private Sub UpdateUnboundDeviceData()
        lblNetAddress.Text = CStr(_Device.Address)
        If (_DeviceMeasure.Probe(0).Type = IxlaVia.DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL) Then
            ' Serial number and version are shown only for a digital probe at index 0; any other
            ' probe type shows the "no probe" text.
            lblProbeDescVers.Text = String.Format("{0} / {1}", _Device.Measure.Probe(0).ProbeSerialnumber, _Device.Measure.Probe(0).ProbeVersion)
        Else
            lblProbeDescVers.Text = LNG(401, "Kein Fühler")
        End If

        ' Shows the short date and then the short time of the same value, both in the current
        ' culture.
        lblProgDate.Text = String.Format("{0:d} {0:t}", _DeviceProps.FDADate)
        ' Zero-pads to eight digits, e.g. 1234 becomes "00001234".
        lblProgDateID.Text = String.Format("{0:00000000}", _DeviceProps.FDA_ID)
        lblWriteProtect.Text = CStr(IIf(_DeviceProps.Protection, LNG(80, "Ein"), LNG(81, "Aus")))
    End Sub

    Private Sub TakeUnboundProperties()
    End Sub

    Private Sub frmCRP_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' select first node in Tree view(weil man eine leiste unten dann hat, wo kurze info steht)
        Me.tvNavigation.Select()
    End Sub

    ''' <summary>
    ''' Each panel in scMain.Panel2 is named after its tree node; the matching panel is brought to
    ''' the front. If no panel matches and the node has children, selecting the first child raises
    ''' AfterSelect again for it, so a group node shows its first child's page.
    ''' </summary>
    Private Sub tvNavigation_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) _
        Handles tvNavigation.AfterSelect
        Try
            ' The loop casts every control in Panel2 to Panel, so that container is expected to
            ' hold only panels; anything else throws and is logged by the Catch.
            For Each p As Panel In scMain.Panel2.Controls
                If p.Name = e.Node.Name Then
                    If (e.Node.Nodes.Count > 0) Then
                        e.Node.Expand()
                    End If
                    p.BringToFront()
                    Exit Sub
                End If
            Next
            If e.Node.Nodes.Count > 0 Then
                tvNavigation.SelectedNode = e.Node.Nodes(0)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Only changes _DeviceProps and marks a pending edit; nothing is sent to the device here. A
    ''' cancelled or blank input does nothing, and removal requires an exact, case-sensitive match
    ''' of the trimmed input with the stored password.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles llChangeProtection.LinkClicked
        Try
            If _DeviceProps.Protection Then
                ' Protection is active -> password must be entered before deleting it
                Dim strPassword As String = ProtectionInputBox.InputBox(LNG(206, "Passwort eingeben (max 8 Zeichen)"), LNG(207, "Schreibschutz aufheben"), 8, False).Trim
                If Not String.IsNullOrEmpty(strPassword) Then
                    If (strPassword = _DeviceProps.Password) Then
                        _DeviceProps.Protection = False
                        _ChangedFlag.Set()
                        ' The change is marked even for users without write rights, but only users
                        ' with write rights get an enabled btAdopt.
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                        tslblStatus.Text = ""
                    Else
                        tslblStatus.Text = LNG(204, "Passwort falsch")
                    End If
                End If
            Else
                'Protection is not active -> Password must be entered befor enabling
                Dim newPassw As String = ProtectionInputBox.InputBox(LNG(206, "Passwort eingeben (max 8 Zeichen)"), LNG(208, "Schreibschutz aktivieren"), 8, False).Trim
                If Not String.IsNullOrEmpty(newPassw) Then
                    _DeviceProps.Protection = True
                    _DeviceProps.Password = newPassw
                    _PasswordEntered.Set()
                    _ChangedFlag.Set()
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            End If
            UpdateUnboundDeviceData()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Programs a new bus address straight into the device after checking the range 0 to 63 and
    ''' checking for conflicts with other ini units on the same interface; input that is not a
    ''' number or is out of range only beeps.
    ''' </summary>
    Private Sub llChangeNetAddress_LinkClicked(ByVal sender As Object, _
                                               ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles llChangeNetAddress.LinkClicked
        Try
            ' Stops before any prompt when CheckWriteProtection returns False.
            If (CheckWriteProtection() = False) Then Exit Sub

            Dim strAddVal As String = InputBox(LNG(209, "Adresse eingeben"))
            If Not String.IsNullOrEmpty(strAddVal) Then
                Dim byAdd As Integer
                If Integer.TryParse(strAddVal, byAdd) Then
                    ' Check if address is already in use
                    If (byAdd >= 0) AndAlso (byAdd <= 63) Then
                        Dim bInUse As Boolean = False
                        Dim iFace As Integer
                        Dim sFace As String
                        'Getting own address
                        If IniFile.StrUnit(_IniIdx).sUnitInterfaceAdr = "" Then 'Kein Slavebetrieb
                            iFace = CShort(IniFile.StrUnit(_IniIdx).iMasterInterface)
                            sFace = IniFile.StrUnit(_IniIdx).sMasterInterfaceAdr
                        Else 'Slavebetrieb
                            iFace = CShort(IniFile.StrUnit(_IniIdx).iUnitInterface)
                            sFace = IniFile.StrUnit(_IniIdx).sUnitInterfaceAdr
                        End If
                        'Checking for double addressing
                        For i As Integer = 1 To IniFile.StrUnit.Length - 1 Step 1
                            ' Any ini entry from index 1 on with the same address is a conflict if
                            ' either its master or its unit interface matches this unit's
                            ' interface number and address.
                            If IniFile.StrUnit(i).byUnitAddress = Val(byAdd) Then
                                If (iFace = IniFile.StrUnit(i).iMasterInterface) AndAlso (sFace = IniFile.StrUnit(i).sMasterInterfaceAdr) Then
                                    bInUse = True
                                End If
                                If (iFace = IniFile.StrUnit(i).iUnitInterface) AndAlso (sFace = IniFile.StrUnit(i).sUnitInterfaceAdr) Then
                                    bInUse = True
                                End If
                            End If
                        Next
                        If bInUse Then
                            MsgBox(LNG(211, "Adresse vergeben"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, LNG(210, "Adresskonflikt"))
                            Exit Sub
                        Else
                            If ChangeDeviceAddress(byAdd) Then
                                ' hier hat es funktioniert
                                ' message to status line
                                tslblStatus.Text = LNG(214, "Addresse geändert")
                                INI.WriteUserEvt(Now, INI.UserEvent.eRIGHTS_USERMOD, String.Format("[{0}->{1}] {2} {3}", LNG(212, "Adresse"), byAdd, _DeviceMeasure.Description, _DeviceMeasure.Serialnumber))

                                ' The ini entry and _Device.Address are updated only after the
                                ' device accepted the address, so that later communication uses
                                ' the new one.
                                IniFile.StrUnit(_IniIdx).byUnitAddress = CType(byAdd, Byte)
                                _Device.Address = byAdd

                                ' The flag state is sampled before RSAddress is assigned, because
                                ' that assignment can mark a change through the binding source. It
                                ' is then restored to that state: the address has already been
                                ' written to the device, so on its own it must not enable btAdopt.
                                Dim bChanged As Boolean = _ChangedFlag.WaitOne(TimeSpan.Zero)
                                _DeviceProps.RSAddress = CType(byAdd, Byte)
                                If bChanged Then
                                    _ChangedFlag.Set()
                                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                                End If
                                If bChanged = False Then
                                    _ChangedFlag.Reset()
                                    btAdopt.Enabled = False
                                End If
                            Else
                                ' hier wurde ein fehler festgestellt
                                tslblStatus.Text = LNG(213, "Fehler beim Addresse programmieren")
                            End If
                        End If
                        ' update GUI
                        UpdateUnboundDeviceData()
                    Else : Beep()
                    End If
                Else : Beep()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' btnOK and btAdopt both write through StartWriteData and differ only in the Boolean
        ' passed.
        StartWriteData(True)
    End Sub

    Private Sub btAdopt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        StartWriteData(False)
    End Sub

    ''' <summary>
    ''' Shared by both checkboxes so they always end in the same state: the inverse of
    ''' cbProbeFixedHumiEnable's state when the handler runs.
    ''' </summary>
    Private Sub cbProbeFixedHumiEnable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbProbeFixedHumiEnable.Click, cbProbeFixedTempEnable.Click
        Dim bValue As Boolean = Not cbProbeFixedHumiEnable.Checked
        cbProbeFixedHumiEnable.Checked = bValue
        cbProbeFixedTempEnable.Checked = bValue
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        'Beh schliessen
        Me.Close()
    End Sub

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            ' An empty file name means no report was produced, and then no viewer is opened.
            Dim Filename As String = GenerateReport(False)

            If Filename > "" Then
                Dim NewView As New frmShowTextFile(Filename)
                NewView.Show()
                NewView.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try

    End Sub

    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_CRP1)
    End Sub

    Private Sub ÜberHW4ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÜberHW4ToolStripMenuItem.Click
        Dim About As New frmabout
        About.ShowDialog()
        ' The About dialog is shown modally and disposed once it is closed.
        About.Dispose()
    End Sub
#Region "LanguageSupport"
    ''' <summary>
    ''' Translates a control tree recursively: a Tag that parses as a positive number selects the
    ''' language entry, while a non-numeric or empty Tag gives 0 with Val and leaves the text
    ''' unchanged. Menu strips and tree views are matched by exact type, so derived types get no
    ''' item or node translation.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Contr.Tag)), Contr.Text)
                If s > "" Then Contr.Text = s
            End If
            'get all controls
            If Contr.Controls.Count > 0 Then
                For Each c As Control In Contr.Controls
                    InitLanguage(c)
                Next
            End If
            If Contr.GetType Is GetType(MenuStrip) Then
                For Each c As ToolStripMenuItem In CType(Contr, MenuStrip).Items
                    InitMenu(c)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                For Each c As TreeNode In CType(Contr, TreeView).Nodes
                    InitTreeNode(c)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same Tag-number rule to a node and then to all of its child nodes.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Node.Tag)), Node.Text)
                If s > "" Then Node.Text = s
            End If
            'Gibt es noch Nodes
            For Each c As TreeNode In Node.Nodes
                InitTreeNode(c)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same Tag-number rule to a menu item and its submenus; separators and other
    ''' non-menu items are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Menu.Tag)), Menu.Text)
                If s > "" Then Menu.Text = s
            End If
            'Gibt es noch MenuUnterPunkte
            For Each c As ToolStripItem In Menu.DropDownItems
                If c.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(c, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a six-digit key in the "[form.C1RP]" section, e.g. index 16 gives "000016". A
    ''' missing entry returns the default text wrapped in "!", e.g. "!OK!", so untranslated text
    ''' stands out; a negative index or an exception gives "???".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim s As String = INI.ReadLanguageFile("[form.C1RP]", String.Format("{0:000000}", index)).Trim
                If s = "" Then Return String.Format("!{0}!", defString)
                Return s
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
        Return "???"
    End Function
#End Region

    ''' <summary>
    ''' Draws the background image once into a 510 by 300 bitmap that all panels share and stretch,
    ''' then translates the form and disables the write controls for users without write rights.
    ''' </summary>
    Private Sub InitForm()

        If (IniFile.StrHW4Set.bShowBackgroundImageHW4) Then
            Dim combinedImage As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
            Dim panelGraphics As Graphics = Graphics.FromImage(combinedImage)
            panelGraphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                panelGraphics.DrawImage(Img, New Rectangle(0, 0, 510, 300))
            End Using

            For Each control As Object In scMain.Panel2.Controls
                If TypeOf control Is Panel Then
                    DirectCast(control, Panel).BackgroundImage = combinedImage
                    DirectCast(control, Panel).BackgroundImageLayout = ImageLayout.Stretch
                End If
            Next

            panelGraphics.Dispose()
        End If

        InitLanguage(Me)
        If meRight(eUserRights.WriteToDevice) = False Then
            btnOK.Enabled = False
            llChangeProtection.Enabled = False
            llChangeNetAddress.Enabled = False
            For i As Integer = 1 To 6
                Dim cntrls() As Control
                ' The relay links 1 to 6 are found by name anywhere in the form and disabled only
                ' when exactly one control has that name.
                cntrls = Me.Controls.Find(String.Format("llResetRelais{0}", i), True)
                If cntrls.Length = 1 Then
                    cntrls(0).Enabled = False
                End If
                cntrls = Me.Controls.Find(String.Format("llSetRelais{0}", i), True)
                If cntrls.Length = 1 Then
                    cntrls(0).Enabled = False
                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Edits to any bound property and to the display contrast mark pending changes; the two
    ''' fixed-value text boxes go through their own handlers.
    ''' </summary>
    Private Sub AddEventHandlers()
        AddCurrentItemChangedHandler(DevicePropertiesBindingSource, Sub() SetChangedFlag())
        AddHandler tbDispContrast.ValueChanged, Sub() SetChangedFlag()

        AddHandler tbProbeHumiFix.TextChanged, AddressOf OnHumiFixValueChanged
        AddHandler tbProbeTempFix.TextChanged, AddressOf OnTempFixValueChanged
    End Sub

    ''' <summary>
    ''' Every edit is recorded, but btAdopt is enabled only for users with write rights.
    ''' </summary>
    Private Sub SetChangedFlag()
        _ChangedFlag.Set()
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
    End Sub
End Class
