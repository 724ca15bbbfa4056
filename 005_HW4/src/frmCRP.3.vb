' Loads a device's measurement, properties, manufacturing and FDA blocks on a background worker
' and hands each block to its binding source as it arrives. When all four succeed, it fills the
' unbound labels and starts the UI refresh timer. Link-label handlers edit write protection, key
' lock, bus address and maintenance mode, and raise _ChangedFlag so btAdopt can be enabled; btnOK
' and btAdopt both pass on to StartWriteData. Language setup walks controls, menus and tree nodes
' recursively and replaces texts through LNG using each item's numeric Tag. _ChangedFlag is shared
' state for pending user edits and is cleared after every load, whether it succeeded or failed.
Imports System.Threading
Imports IxlaVia


Partial Public Class frmCRP
    Inherits MyBaseForm


    ''' <summary>
    ''' Reads the four blocks in a fixed order, with gi as the block index. A successful read
    ''' reports gi as progress, moves on to the next block and resets the retry counter. A failed
    ''' read retries the same block after 500 ms. When gi reaches 4, Case Else ends the loop with ic
    ''' holding SUCCESS from the FDA read.
    ''' </summary>
    Private Sub ThreadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _ThreadWorker.DoWork
        Try
            CommunicationStatus = eStatus.InProgress
            SetCRPPortSettings(_IniIdx, _Device)
            Dim gi As Integer = 0
            ' The first pass always reads block 0, so this placeholder is replaced before it is
            ' ever tested.
            Dim ic As AsciiProtocol.eCODE = 99
            Dim counter As Integer = 0

            Do
                Select Case gi
                    Case 0 : ic = _Device.Read(_DeviceMeasure)
                    Case 1 : ic = _Device.Read(_DeviceProps)
                    Case 2 : ic = _Device.Read(_DeviceMFG)
                    Case 3 : ic = _Device.Read(_DeviceFDA)
                    Case Else : Exit Do
                End Select
                If ic = AsciiProtocol.eCODE.SUCCESS Then
                    _ThreadWorker.ReportProgress(gi)
                    gi = gi + 1
                    counter = 0
                Else
                    counter = counter + 1
                    Thread.Sleep(500)
                End If
                ' Example: block 2 fails four times in a row, so counter goes 1, 2, 3, 4 and the
                ' loop stops. Blocks 0 and 1 have already been published, and the failing code
                ' becomes the result.
                If counter > 3 Then Exit Do
            Loop

            ' RunWorkerCompleted reads this code to decide between the success path and the
            ' failure path.
            e.Result = ic
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' Any exception ends the whole load as a failure, not just the current block.
            e.Result = AsciiProtocol.eCODE.UNKNOWN_ERROR
        End Try
    End Sub
    ''' <summary>
    ''' ProgressPercentage carries the block index (0–3) sent by DoWork, not a percentage.
    ''' BackgroundWorker raises this event on the thread that started it, so the binding sources are
    ''' assigned there and not from the worker thread.
    ''' </summary>
    Private Sub ThreadWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles _ThreadWorker.ProgressChanged
        If e.ProgressPercentage = 0 Then DeviceMeasurementBindingSource.DataSource = _DeviceMeasure
        If e.ProgressPercentage = 1 Then DevicePropertiesBindingSource.DataSource = _DeviceProps
        If e.ProgressPercentage = 2 Then DeviceMFGBindingSource.DataSource = _DeviceMFG
        If e.ProgressPercentage = 3 Then DeviceFDAInfoBindingSource.DataSource = _DeviceFDA
    End Sub
    ''' <summary>
    ''' Only a full four-block success fills the unbound controls and starts the periodic
    ''' maintenance refresh. Resetting _ChangedFlag in both branches means the form starts out with
    ''' no pending changes.
    ''' </summary>
    Private Sub ThreadWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _ThreadWorker.RunWorkerCompleted
        If CType(e.Result, AsciiProtocol.eCODE) = AsciiProtocol.eCODE.SUCCESS Then
            CommunicationStatus = eStatus.Success
            tslblStatus.Text = LNG(15, "OK")
            UpdateUnboundDeviceData()
            UpdateSensorRange()
            BindManualProperties()
            tmrUpateUi.Enabled = True
        Else
            CommunicationStatus = eStatus.Failed
            tslblStatus.Text = LNG(16, "Kommunikationsfehler")
        End If
        _ChangedFlag.Reset()
    End Sub

    ''' <summary>
    ''' Fills the controls that are not driven by binding sources. Call it again after any change to
    ''' _DeviceProps or the address so the labels match the objects.
    ''' </summary>
    Private Sub UpdateUnboundDeviceData()

        lblNetAddress.Text = _Device.Address

        'Fühler
        If _DeviceMeasure.Probe(1).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL Then
            lblProbeDescVers.Text = String.Format("{0} / {1}", _Device.Measure.Probe(1).ProbeSerialnumber, _Device.Measure.Probe(1).ProbeVersion)
            lblProbeHumiUnit.Text = _Device.Measure.Probe(1).HumiUnit
            lblProbeTempUnit.Text = _Device.Measure.Probe(1).TempUnit
        Else
            lblProbeDescVers.Text = LNG(1312, "Kein Fühler")
            lblProbeHumiUnit.Text = ""
            lblProbeTempUnit.Text = ""
        End If

        'Produktion
        lblProgDate.Text = String.Format("{0:d} {0:t}", _DeviceProps.FDADate)
        ' Pads the ID to eight digits, e.g. 1234 becomes "00001234".
        lblProgDateID.Text = String.Format("{0:00000000}", _DeviceProps.FDA_ID)
        lblFirmwareUpdateDate.Text = String.Format("{0:d} {0:t}", _DeviceFDA.UpdateDate)
        lblFirmwareUpdateID.Text = String.Format("{0:00000000}", _DeviceFDA.UpdateID)

        'Schreibschutz
        lblWriteProtect.Text = IIf(_DeviceProps.Protection, LNG(100, "Ein"), LNG(101, "Aus"))
        lblKeyLock.Text = IIf(_DeviceProps.SwitchLockState, LNG(100, "Ein"), LNG(101, "Aus"))
        tbDispBrightness.Value = _DeviceProps.BacklightBrightness
        ' The property is held in minutes and shown in days: 2880 / 1440 = 2, and 720 shows as
        ' 0.5. TakeUnboundProperties applies the reverse conversion.
        tbValveZeroRepeat.Text = _DeviceProps.ValvesZeroAdjustRepeatTime / (60 * 24)

        'Wartungsmodus
        UpdateMaintenanceModeControls()

    End Sub
    Private Sub UpdateSensorRange()

        lblSensorRange.Text = GetSensorRangeString()

    End Sub
    ''' <summary>
    ''' The state comes from the shared unit database rather than the device objects, so the timer
    ''' tick also picks up changes made elsewhere.
    ''' </summary>
    Private Sub UpdateMaintenanceModeControls()

        'Wartungsmodus
        If StrMyUnitDB(_IniIdx).MyData.Alert.IsCleaning Then
            lblMaintenanceStatus.Text = LNG(1701, "aktiviert")
            llEnableDisableMaintenance.Text = LNG(1704, "deaktivieren")
        Else
            lblMaintenanceStatus.Text = LNG(1702, "deaktiviert")
            llEnableDisableMaintenance.Text = LNG(1703, "aktivieren")
        End If

    End Sub
    ''' <summary>
    ''' Copies the unbound editors back into _DeviceProps before writing. Repeat-time text that is
    ''' not a valid unsigned integer, such as "abc" or "-2", falls back to 1 day, which is 1440
    ''' minutes. "3" gives 3 × 24 × 60 = 4320 minutes.
    ''' </summary>
    Private Sub TakeUnboundProperties()

        _DeviceProps.BacklightBrightness = CType(tbDispBrightness.Value, CRP.DeviceProperties.eDisplayDim)
        Dim s As UInteger = 0
        If Not UInteger.TryParse(tbValveZeroRepeat.Text, s) Then s = 1
        _DeviceProps.ValvesZeroAdjustRepeatTime = (s * 24 * 60)

    End Sub


    ''' <summary>
    ''' Adopt stays disabled until a handler records a change.
    ''' </summary>
    Private Sub frmCRP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tvNavigation.Select()
        btAdopt.Enabled = False
    End Sub
    Private Sub tmrUpateUi_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpateUi.Tick
        UpdateMaintenanceModeControls()
    End Sub
    ''' <summary>
    ''' Shows the panel whose Name equals the node's Name and expands the node if it has children.
    ''' If no panel matches, selecting the first child raises AfterSelect again, so a group node
    ''' leads to its first page.
    ''' </summary>
    Private Sub tvNavigation_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavigation.AfterSelect
        Try
            For Each gPanel As Panel In scMain.Panel2.Controls
                If gPanel.Name = e.Node.Name Then
                    If e.Node.Nodes.Count > 0 Then e.Node.Expand()
                    gPanel.BringToFront()
                    Return
                End If
            Next
            If e.Node.Nodes.Count > 0 Then tvNavigation.SelectedNode = e.Node.Nodes(0)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' When protection is on, the entry must equal the stored password to clear it. When it is off,
    ''' any non-empty entry becomes the new password and the _PasswordEntered event is set. Input is
    ''' trimmed, and an empty entry or a cancelled box changes nothing. Adopt is enabled only for
    ''' users with the write right.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            If _DeviceProps.Protection Then
                Dim sp As String = ProtectionInputBox.InputBox(LNG(1103, "Passwort eingeben (max 8 Zeichen)"), LNG(1104, "Schreibschutz aufheben"), 8, False).Trim
                If Not String.IsNullOrEmpty(sp) Then
                    If sp = _DeviceProps.Password Then
                        _DeviceProps.Protection = False
                        _ChangedFlag.Set()
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                        tslblStatus.Text = ""
                    Else
                        tslblStatus.Text = LNG(1101, "Passwort falsch")
                    End If
                End If
            Else
                Dim sp As String = ProtectionInputBox.InputBox(LNG(1103, "Passwort eingeben (max 8 Zeichen)"), LNG(1105, "Schreibschutz aktivieren"), 8, False).Trim
                If Not String.IsNullOrEmpty(sp) Then
                    _DeviceProps.Protection = True
                    _DeviceProps.Password = sp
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
    ''' Same flow as the write-protection link, applied to the key lock and its own password.
    ''' Activating the lock does not set _PasswordEntered.
    ''' </summary>
    Private Sub lblChangeKeyLock_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblChangeKeyLock.LinkClicked
        Try
            If _DeviceProps.SwitchLockState Then
                Dim sp As String = ProtectionInputBox.InputBox(LNG(1103, "Passwort eingeben (max 8 Zeichen)"), LNG(1114, "Tastensperre aufheben"), 8, False).Trim
                If Not String.IsNullOrEmpty(sp) Then
                    If sp = _DeviceProps.SwitchLockPassword Then
                        _DeviceProps.SwitchLockState = False
                        _ChangedFlag.Set()
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                        tslblStatus.Text = ""
                    Else
                        tslblStatus.Text = LNG(1101, "Passwort falsch")
                    End If
                End If
            Else
                Dim sp As String = ProtectionInputBox.InputBox(LNG(1103, "Passwort eingeben (max 8 Zeichen)"), LNG(1115, "Tastensperre aktivieren"), 8, False).Trim
                If Not String.IsNullOrEmpty(sp) Then
                    _DeviceProps.SwitchLockState = True
                    _DeviceProps.SwitchLockPassword = sp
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
    ''' Accepts addresses 0–63 and is blocked when CheckWriteProtection returns False. An empty unit
    ''' interface address means this unit uses its master interface settings; otherwise the unit
    ''' interface is used. The address is then checked against every configured unit on that same
    ''' interface.
    ''' </summary>
    Private Sub llChangeNetAddress_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeNetAddress.LinkClicked
        Try
            If CheckWriteProtection() = False Then Return

            Dim T As String = InputBox(LNG(1108, "Adresse eingeben"))
            If Not String.IsNullOrEmpty(T) Then
                Dim newAdr As Integer = 0
                If Integer.TryParse(T, newAdr) AndAlso newAdr >= 0 AndAlso newAdr <= 63 Then

                    Dim IsUsed As Boolean = False
                    Dim iInterface As Integer = 0
                    Dim sInterfaceAdr As String = ""

                    If StrUnit(_IniIdx).sUnitInterfaceAdr = "" Then
                        'Master
                        iInterface = StrUnit(_IniIdx).iMasterInterface
                        sInterfaceAdr = StrUnit(_IniIdx).sMasterInterfaceAdr
                    Else
                        'Unit
                        iInterface = StrUnit(_IniIdx).iUnitInterface
                        sInterfaceAdr = StrUnit(_IniIdx).sUnitInterfaceAdr
                    End If

                    'Adresskonfliktprüfung
                    For ix = 1 To StrUnit.Length - 1
                        If StrUnit(ix).byUnitAddress = Val(newAdr) Then
                            'Master
                            If iInterface = StrUnit(ix).iMasterInterface AndAlso sInterfaceAdr = StrUnit(ix).sMasterInterfaceAdr Then IsUsed = True
                            'Unit
                            If iInterface = StrUnit(ix).iUnitInterface AndAlso sInterfaceAdr = StrUnit(ix).sUnitInterfaceAdr Then IsUsed = True
                        End If
                    Next

                    If IsUsed Then
                        MsgBox(LNG(1110, "Adresse vergeben"), MsgBoxStyle.Critical, LNG(1109, "Adresskonflikt"))
                        Return
                    End If

                    ' ChangeDeviceAddress talks to the device right away. Only after it succeeds
                    ' are the unit table, the device object and the user event log updated.
                    If ChangeDeviceAddress(newAdr) Then
                        tslblStatus.Text = LNG(1113, "Addresse geändert")
                        INI.WriteUserEvt(Now, Var.eUserEvent.Write_AdressOpt, String.Format("[{0}->{1}] {2} {3}", LNG(1111, "Adresse"), newAdr, _DeviceMeasure.Description, _DeviceMeasure.Serialnumber))

                        'device
                        StrUnit(_IniIdx).byUnitAddress = newAdr
                        _Device.Address = newAdr

                        ' WaitOne with a zero timeout checks the event without blocking, recording
                        ' whether user edits were pending before the address property is set.
                        Dim bChanged = _ChangedFlag.WaitOne(TimeSpan.Zero) 'request event state = is param list changed by user?

                        _DeviceProps.RS485Address = CUShort(newAdr)

                        'reset event state to value before write, because unbound parameter dont controled by Owner form
                        If bChanged Then _ChangedFlag.Set()
                        If bChanged = False Then _ChangedFlag.Reset()
                        ' Adopt needs both pending changes and the write right. The
                        ' non-short-circuit And evaluates both sides.
                        btAdopt.Enabled = _ChangedFlag.WaitOne(0) And meRight(eUserRights.WriteToDevice)
                    Else
                        tslblStatus.Text = LNG(1112, "Fehler beim Addresse programmieren")
                    End If
                    UpdateUnboundDeviceData()
                Else
                    ' Non-numeric input or a value outside 0–63 only beeps; an empty entry does
                    ' nothing.
                    Beep()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the opposite of the current maintenance state: "0;" stops it when active and "1;"
    ''' starts it otherwise. The measurement is then read back and its IsCleaning flag copied into
    ''' the shared unit database. If that read fails, the database and the labels stay as they were.
    ''' </summary>
    Private Sub llEnableDisableMaintenance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llEnableDisableMaintenance.LinkClicked
        Try
            If CheckWriteProtection() = False Then Return

            Dim IsMaintenanceEnabled As Boolean = StrMyUnitDB(_IniIdx).MyData.Alert.IsCleaning

            Dim DevTest As New CRP.DeviceTest
            DevTest.Test = CRP.DeviceTest.eTest.StartStopMaintenance
            DevTest.Parameter = String.Format("{0};", IIf(IsMaintenanceEnabled, "0", "1"))
            _Device.TestCommand(DevTest, 0)
            If _Device.Read(_Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then
                StrMyUnitDB(_IniIdx).MyData.Alert.IsCleaning = _Device.Measure.IsCleaning
                UpdateMaintenanceModeControls()
            End If

        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves three color buttons, and each button's BackColor holds the chosen color.
    ''' Cancelling the dialog leaves the color unchanged.
    ''' </summary>
    Private Sub btDispBackColor_Click(sender As Object, e As EventArgs) Handles btDispPixColor.Click, btDispPixAlarmColor.Click, btDispBackColor.Click
        Try
            Dim gb As System.Windows.Forms.Button = CType(sender, Windows.Forms.Button)
            Dim colorDia As New System.Windows.Forms.ColorDialog
            colorDia.Color = gb.BackColor
            If colorDia.ShowDialog = Windows.Forms.DialogResult.OK Then
                gb.BackColor = colorDia.Color
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK and Adopt differ only in the Boolean passed to StartWriteData.
        StartWriteData(True)
    End Sub
    Private Sub btAdopt_Click(sender As System.Object, e As System.EventArgs) Handles btAdopt.Click
        StartWriteData(False)
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ProtokollErstellenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            Dim Report As String = GenerateReport(False)
            ' A comparison with "" is true only for non-empty text, and Nothing compares as empty,
            ' so no window opens when no report was generated.
            If Report > "" Then
                Dim frmGP As New frmShowTextFile(Report)
                frmGP.Show()
                frmGP.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub
    Private Sub FirmwareUpdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FirmwareUpdateToolStripMenuItem.Click
        UpdateFirmware()
    End Sub


    Private Sub HilfeToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        HW4Help.ShowDocument(HW4Help.Category.Properties_CRP)
    End Sub
    Private Sub ÜberHW4ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ÜberHW4ToolStripMenuItem.Click
        Dim Dlg As New frmabout
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub


#Region "hw4Language"

    ''' <summary>
    ''' Pushes the checked state into the data source through the first binding at once, instead of
    ''' waiting for validation.
    ''' </summary>
    Private Sub BoundCheckbox_CheckedChanged(sender As System.Object, e As System.EventArgs)
        With CType(sender, CheckBox)
            If .DataBindings.Count > 0 Then .DataBindings(0).WriteValue()
        End With
    End Sub
    ''' <summary>
    ''' A positive numeric Tag marks a text to translate, and an empty result keeps the designer
    ''' text. The method recurses into child controls. Only exact MenuStrip and TreeView types get
    ''' their items and nodes translated, because GetType Is does not match subclasses.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim s As String = LNG(Val(Contr.Tag), Contr.Text)
                If s > "" Then
                    Contr.Text = s
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each Ctr As Control In Contr.Controls
                    InitLanguage(Ctr)
                Next
            End If
            If Contr.GetType Is GetType(MenuStrip) Then
                With CType(Contr, MenuStrip)
                    For Each Menu As ToolStripMenuItem In .Items
                        InitMenu(Menu)
                    Next
                End With
            End If
            If Contr.GetType Is GetType(TreeView) Then
                With CType(Contr, TreeView)
                    For Each Nodes As TreeNode In .Nodes
                        InitTreeNode(Nodes)
                    Next
                End With
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a node by its Tag, then its whole subtree depth-first.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim s As String = LNG(Val(Node.Tag), Node.Text)
                If s > "" Then
                    Node.Text = s
                End If
            End If

            For Each ChildNode As TreeNode In Node.Nodes
                InitTreeNode(ChildNode)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Only ToolStripMenuItem children are visited; separators and other item types are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim s As String = LNG(Val(Menu.Tag), Menu.Text)
                If s > "" Then
                    Menu.Text = s
                End If
            End If
            For Each ChildMenu As ToolStripItem In Menu.DropDownItems
                If ChildMenu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(ChildMenu)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the key from section [form.CRP], padded to six digits (15 becomes "000015"). A missing
    ''' entry returns the default wrapped in exclamation marks, e.g. "!OK!", so callers never get an
    ''' empty string. A negative index or an exception returns "???".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim h As String = INI.ReadLanguageFile("[form.CRP]", String.Format("{0:000000}", index)).Trim
                If h = "" Then Return String.Format("!{0}!", defString)
                Return h
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
        Return "???"
    End Function

#End Region

    ''' <summary>
    ''' Prepares the form before use: optional background images, then translated texts, then
    ''' disabling write actions for users without the write right.
    ''' </summary>
    Private Sub InitForm()

        'Begrüßungsbild darstellen
        If StrHW4Set.bShowBackgroundImageHW4 Then
            ' Draws the picture file scaled to 510 × 300 with nearest-neighbour sampling.
            Dim backImage = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
            Dim grafic As Graphics = Graphics.FromImage(backImage)
            grafic.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                grafic.DrawImage(Img, New Rectangle(0, 0, 510, 300))
            End Using
            ' The same bitmap object is assigned to every panel, so only the Graphics object is
            ' disposed afterwards, not the bitmap.
            For Each ctrl In scMain.Panel2.Controls
                If TypeOf ctrl Is Panel Then
                    CType(ctrl, Panel).BackgroundImage = backImage
                    CType(ctrl, Panel).BackgroundImageLayout = ImageLayout.Stretch
                End If
            Next
            grafic.Dispose()
        End If

        InitLanguage(Me)

        'Level 4: Print everything
        If meRight(eUserRights.WriteToDevice) = False Then
            btnOK.Enabled = False
            FirmwareUpdateToolStripMenuItem.Enabled = False

            llChangeProtection.Enabled = False
            llChangeNetAddress.Enabled = False
            llEnableDisableMaintenance.Enabled = False

            'Relay Low update
            For ix = 1 To 6
                ' Relay links 1–6 are found by name anywhere in the control tree. A link is
                ' disabled only when exactly one control carries that name.
                Dim ctr() As Control = Me.Controls.Find(String.Format("llResetRelais{0}", ix), True)
                If ctr.Length = 1 Then ctr(0).Enabled = False
                ctr = Me.Controls.Find(String.Format("llSetRelais{0}", ix), True)
                If ctr.Length = 1 Then ctr(0).Enabled = False
            Next

        End If

    End Sub

End Class
