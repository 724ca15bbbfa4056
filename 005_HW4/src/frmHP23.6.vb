' Handles the menu, output-selection and miscellaneous actions of the HP23 properties form:
' reading and writing property files, flashing firmware, changing the serial number, setting the
' device clock and switching relays. Most actions work through the shared Device object. They
' change Device.Properties or its FDA, MFG or TestData records and send them with Device.Write or
' Device.TestCommand. Results go to lblStatus and to the user event log through INI.WriteUserEvt,
' and exceptions are passed to Event_Logg. Edits are tracked in the shared DataIsChanged flag,
' which together with the WriteToDevice right decides whether btAdopt is enabled. Firmware update,
' clock setting and relay switching first call CheckWriteProtection and stop when it returns
' False.
Imports System.Text.RegularExpressions
Imports IxlaVia.AsciiProtocol

Partial Public Class frmHP23
    Inherits HW4.MyBaseForm


#Region "Menustrip"
    ''' <summary>
    ''' Loads a saved property set into Device.Properties and rebinds the form. Nothing is sent to
    ''' the device here: DataIsChanged is set, and the user applies the values later with btAdopt.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim OpenFileDialog1 As New OpenFileDialog

        Try
            'load Property
            OpenFileDialog1.Filter = "*.DAT|*.DAT| *.*|*.*"
            ' An empty configured directory falls back to the default system-file path. The save
            ' and firmware dialogs use the same rule.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Holds the properties from before the load, so that the values kept from the
                ' device can be copied back after LoadFromXML fills Device.Properties.
                Dim devProps As IxlaVia.HP23.HP23Properties = Device.Properties
                If IxlaVia.DeviceBase.LoadFromXML(OpenFileDialog1.FileName, Device.Properties) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password

                    ' Slave mode follows the current device state and not the value stored in the
                    ' file.
                    Device.Properties.SlaveMode = Device.Slave

                    ' A file without a formula interpreter leaves the device's current interpreter
                    ' in place.
                    If Device.Properties.FormulaInterpreter IsNot Nothing Then
                        Device.FormulaInterpreter = Device.Properties.FormulaInterpreter
                    End If
                    ' The form is rebound to the loaded values before DataIsChanged is set, so the
                    ' new data counts as an unsaved change.
                    ActivateDataBinding()
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(Var.eUserRights.WriteToDevice)
                    lblStatus.Text = LNG("$002OK")
                Else
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the current properties to a file, which the open handler can read back.
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        Try
            'Enable to save
            SaveFileDialog1.Filter = "*.DAT|*.DAT| *.*|*.*"
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Copies the device's live formula interpreter into the properties first, so the
                ' file carries it. The open handler copies it back the same way.
                Device.Properties.FormulaInterpreter = Device.FormulaInterpreter
                IxlaVia.DeviceBase.SaveToXML(SaveFileDialog1.FileName, Device.Properties)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Flashes a firmware file into the device and then stamps the FDA record with the update time
    ''' and the licence serial number.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim result As DialogResult

        Try
            If CheckWriteProtection() = False Then Exit Sub

            'ask if slave, then display warnung
            If Device.Slave = False Then
                ' Only a Yes answer continues; No and Cancel both end the update. A slave device
                ' gets an extra warning line before the question.
                result = MsgBox(LNG("$080Weiterfahren?"), MsgBoxStyle.YesNoCancel, LNG("$081Update"))
            Else
                result = MsgBox(LNG("$082Warnung") & vbCrLf & LNG("$080Weiterfahren?"), MsgBoxStyle.YesNoCancel, LNG("$081Update"))
            End If
            If result <> DialogResult.Yes Then Exit Sub

            OpenFileDialog1.Filter = ("Firmware (*.HEX;*ROF)|*.HEX;*.ROF;")

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            result = OpenFileDialog1.ShowDialog()

            If result <> System.Windows.Forms.DialogResult.OK Then Exit Sub


            ' This keeps only the file name. For example, "C:\fw\a.hex" gives "a.hex". The name
            ' is used only for the extension test and the log entry.
            Dim Filename As String = IO.Path.GetFileName(OpenFileDialog1.FileName)
            Dim extension As String
            'extension
            extension = IO.Path.GetExtension(Filename)

            'Check File Content and breakt
            Dim file_ok As Boolean = False
            ' The extension test ignores case, so ".HEX" and ".hex" both pass. Any other extension
            ' leaves file_ok False, and the handler ends without a message.
            If extension.ToLower.Equals(".hex") Then
                file_ok = checkHexFile(OpenFileDialog1.FileName)
            Else
                If extension.ToLower.Equals(".rof") Then
                    file_ok = checkRofFile(OpenFileDialog1.FileName)
                End If
            End If
            If file_ok Then

                lblStatus.Text = LNG("$059Erase..")
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()

                ' lblStatus is updated and the form is refreshed before this call, so the status
                ' text is visible while the flash runs.
                If Device.FirmwareUpdate(OpenFileDialog1.FileName) Then
                    System.Threading.Thread.Sleep(2000) 'soll fix probs im winxp-mode loesen

                    'save the date at the update
                    Device.FDA.UpdateDate = Now
                    ' CInt on the licence serial number throws if the value does not fit in an
                    ' Integer. That exception is caught by the Catch, which restores the cursor
                    ' and logs it.
                    Device.FDA.UpdateID = CInt(IniFile.StrLiscense.lLiscenseSNR)
                    ' When the FDA write fails, it is tried once more before the error branch is
                    ' taken.
                    If Device.Write(Device.FDA, -1) <> eCODE.SUCCESS Then
                        If Device.Write(Device.FDA, -1) <> eCODE.SUCCESS Then
                            ' Not stored: the labels stay, the status shows the error and the
                            ' flash is still logged.
                            lblStatus.Text = LNG("$061Error")
                            INI.WriteUserEvt(Now, 344, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & Filename) '"Firmware Update"
                            Me.Cursor = Cursors.Default
                            pbProgress.Visible = False
                            Exit Sub
                        End If
                        lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString() & " " & Device.FDA.UpdateDate.ToShortTimeString
                        lblFWUpdID.Text = Format$(Device.FDA.UpdateID, "00000000")
                    End If

                    'update measure
                    If Device.Read(Device.Measure) = eCODE.SUCCESS Then lblDeviceVersionData.Text = Device.Measure.Version

                    lblStatus.Text = LNG("$060Update beendet")


                    INI.WriteUserEvt(Now, 344, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & Filename) '"Firmware Update"
                Else
                    lblStatus.Text = LNG("$061Error")
                End If
                Me.Cursor = Cursors.Default
                pbProgress.Visible = False
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

#End Region
#Region "init Controls"
    ''' <summary>
    ''' Recursively wires every editable control under TempControl to HandleControlChange. Container
    ''' controls are walked into, and other control types are skipped. Calling it twice on the same
    ''' tree attaches each handler twice, which only sets the same flag again.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        Dim CTRL As Control
        For Each CTRL In TempControl.Controls
            If TypeOf (CTRL) Is TextBox Or TypeOf (CTRL) Is MaskedTextBox Or TypeOf (CTRL) Is RichTextBox Then
                AddHandler CTRL.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf CTRL Is ComboBox Then
                AddSpecialHandlerComboBox(CTRL)
            ElseIf TypeOf CTRL Is CheckBox Then
                AddSpecialHandlerCheckBox(CTRL)
            ElseIf TypeOf CTRL Is RadioButton Then
                AddSpecialHandlerRadioButton(CTRL)
            ElseIf TypeOf CTRL Is NumericUpDown Then
                AddSpecialHandlerNumericUpDown(CTRL)
            ElseIf TypeOf CTRL Is DateTimePicker Then
                AddSpecialHandlerDateTimePicker(CTRL)
            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is GroupBox Or TypeOf CTRL Is TabControl Or TypeOf CTRL Is TabPage _
            Or TypeOf CTRL Is SplitContainer Or TypeOf CTRL Is FlowLayoutPanel Or TypeOf CTRL Is TableLayoutPanel Then
                AddHandlerToControls(CTRL)
            End If
        Next
    End Sub

    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' The shared change handler. It marks the form as edited and enables btAdopt only for users
    ''' who hold the WriteToDevice right.
    ''' </summary>
    Private Sub HandleControlChange(sender As Object, e As System.EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = meRight(Var.eUserRights.WriteToDevice)
    End Sub

#End Region
#Region "Etc."
    Private Sub ProtokollErstellenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            Dim P As String

            ' The string comparison is True for any non-empty text, so a viewer opens only when a
            ' protocol was produced.
            P = GenerateProtocoll(False)
            If P > "" Then
                Dim frm As New frmShowTextFile(P)
                frm.Show()
                ' The main form becomes the owner, so the text viewer stays tied to the main
                ' window after it is shown.
                frm.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new serial number of 1 to 8 digits, writes it to the device's MFG record, and
    ''' then updates the INI entry, the screen and the device log.
    ''' </summary>
    Private Sub SerienummerÄndernToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim SerienummerNeu As String
        Dim PatternCheck As Regex = New Regex("^[0-9]{1,8}$")

        Try
            SerienummerNeu = InputBox(LNG("$230Serienummer eingeben") & vbCrLf & LNG("$231Vorsicht, Garantieverlust"), DefaultResponse:="")
            ' An empty answer, as from Cancel, ends the handler without a message.
            If SerienummerNeu = "" Then
                Exit Sub
            End If
            If PatternCheck.IsMatch(SerienummerNeu) = False Then
                MsgBox(LNG("$232ungültige Serienummer"))
                Exit Sub
            End If

            ' Stores the number as 10 characters. The input is zero-padded to 8 digits and
            ' prefixed with "00", so "1234" becomes "00001234" and then "0000001234". The pattern
            ' allows at most 8 digits, so Substring(0, 8) never cuts a digit.
            SerienummerNeu = "00" & SerienummerNeu.PadLeft(8, "0"c).Substring(0, 8)
            Device.MFG.SerialNumber = SerienummerNeu
            ' WRITE_ALL is set as the write mode of the MFG record before it is written.
            Device.MFG.WriteMode = IxlaVia.HP23.DeviceMFG.eWriteMode.WRITE_ALL
            Dim TRR As eCODE = Device.Write(Device.MFG, -1)
            If TRR = eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben") & " (" & SerienummerNeu & ")")
                'update Ini
                IniFile.StrUnit(INI_Index).sUnitSerialNumber = SerienummerNeu
                'update screen
                lblDeviceSerialData.Text = SerienummerNeu
                'update LogBuch:
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SoftwareInit
                ' Sends the SoftwareInit test command after a successful write. Its result is not
                ' checked.
                Device.TestCommand(Device.TestData, 0)
            Else
                MsgBox(LNG("$234Kommunikationsfehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one of lblPress1 and txbUnit1 is shown: the label when CheckBox5 is checked, and the
    ''' unit text box otherwise.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            lblPress1.Visible = True
            txbUnit1.Visible = False
        Else
            lblPress1.Visible = False
            txbUnit1.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' The tree node named "pnlProbe1" selects probe index 0, and any other selected node selects
    ''' index 1. Both probes share the pnlProbe1Analog panel, which is hidden for a digital probe.
    ''' </summary>
    Private Sub llUseProbe1Digital_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUseProbe1Digital.LinkClicked
        If TreeView1.SelectedNode.Name = "pnlProbe1" Then
            Device.Properties.Probes(0).Type = IxlaVia.HP23.ProbeSettings.eProbeType.PROBE_DIGITAL
        Else
            Device.Properties.Probes(1).Type = IxlaVia.HP23.ProbeSettings.eProbeType.PROBE_DIGITAL
        End If
        pnlProbe1Analog.Visible = False
        ' The probe type is written straight into the properties object and not through a bound
        ' control, so the change flag is set here instead of by HandleControlChange.
        DataIsChanged = True
        btAdopt.Enabled = meRight(Var.eUserRights.WriteToDevice)
    End Sub

    ''' <summary>
    ''' Mirrors the digital link, but sets the analog type and shows the analog settings panel.
    ''' </summary>
    Private Sub llProbe1Analog_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llProbe1Analog.LinkClicked
        If TreeView1.SelectedNode.Name = "pnlProbe1" Then
            Device.Properties.Probes(0).Type = IxlaVia.HP23.ProbeSettings.eProbeType.PROBE_ANALOG
        Else
            Device.Properties.Probes(1).Type = IxlaVia.HP23.ProbeSettings.eProbeType.PROBE_ANALOG
        End If
        pnlProbe1Analog.Visible = True
        DataIsChanged = True
        btAdopt.Enabled = meRight(Var.eUserRights.WriteToDevice)
    End Sub

    Private Sub cbCalc1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbCalc1.SelectedIndexChanged
        ' Refreshes the unit label from the properties, which supply the unit text for the chosen
        ' calculation.
        lblCalcUnit1.Text = Device.Properties.CalcUnitString1
    End Sub

    ''' <summary>
    ''' Sets the device clock. The device time read before the change is recorded in the FDA record
    ''' as Time1 and the PC time as Time2, each with the licence serial number as ID.
    ''' </summary>
    Private Sub llSetTime_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetTime.LinkClicked
        Dim Time As New IxlaVia.HP23.DeviceTimeInfo

        Try
            If CheckWriteProtection() = False Then Exit Sub
            ' The clock is changed only when the device's current time could be read, so the FDA
            ' record always holds a real earlier time.
            If Device.Read(Device.StatusInfo) = eCODE.SUCCESS Then

                Device.FDA.Time1Date = Device.StatusInfo.DeviceTime
                Device.FDA.Time1ID = CInt(IniFile.StrLiscense.lLiscenseSNR)
                Device.FDA.Time2Date = Now
                Device.FDA.Time2ID = CInt(IniFile.StrLiscense.lLiscenseSNR)

                If Device.Write(Time, -1) = eCODE.SUCCESS Then

                    ' The FDA record is written only after the clock write succeeds. The result of
                    ' this FDA write is not checked.
                    Device.Write(Device.FDA, -1)

                    ' Waits before reading the status again, so the read returns the newly set
                    ' time.
                    System.Threading.Thread.Sleep(1000)

                    'restore Time in Form
                    Device.Read(Device.StatusInfo)
                    StatusInfoBinding.DataSource = Device.StatusInfo
                    ' Passing False refreshes the values shown for the new StatusInfo without
                    ' rereading the binding's schema.
                    StatusInfoBinding.ResetBindings(False)

                    INI.WriteUserEvt(Now, 271, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
                End If
            End If
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp.Click
        ' A device with ID "P" opens the HP23 help page; any other ID opens the HF8 properties
        ' page.
        If Device.DeviceID = "P" Then
            Hw4Help.ShowDocument(Hw4Help.Category.Logg_HP23)
        Else
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HF8)
        End If
    End Sub

    Private Sub mnuAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuAbout.Click
        Dim AboutForm As New frmabout
        AboutForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        AboutForm.Dispose()
    End Sub

#End Region
#Region "Output"
    ''' <summary>
    ''' Highlights relay 1 with a tinted background and bold text, resets the other three labels,
    ''' and points RelaisBinding at the first relay's settings. The other relay handlers differ only
    ''' in the index.
    ''' </summary>
    Private Sub lblRel1_Click(sender As System.Object, e As System.EventArgs) Handles lblRel1.Click
        Dim HoldDataIsChanged As Boolean

        Me.lblRel1.BackColor = Color.FromArgb(200, 200, 220)
        Me.lblRel2.BackColor = Color.Transparent
        Me.lblRel3.BackColor = Color.Transparent
        Me.lblRel4.BackColor = Color.Transparent
        Me.lblRel1.Font = New Font(lblRel1.Font.FontFamily, lblRel1.Font.Size, FontStyle.Bold)
        Me.lblRel2.Font = New Font(lblRel2.Font.FontFamily, lblRel2.Font.Size, FontStyle.Regular)
        Me.lblRel3.Font = New Font(lblRel3.Font.FontFamily, lblRel3.Font.Size, FontStyle.Regular)
        Me.lblRel4.Font = New Font(lblRel4.Font.FontFamily, lblRel4.Font.Size, FontStyle.Regular)

        ' Moving focus to btnOK, and letting DoEvents process it, lets the focused control hand
        ' its pending edit to the relay that is still bound before the binding switches.
        btnOK.Focus()
        Application.DoEvents()
        ' Changing the binding reloads the bound controls and can fire their change events. Saving
        ' and restoring the flag keeps a plain relay switch from counting as an edit.
        HoldDataIsChanged = DataIsChanged
        RelaisBinding.DataSource = Device.Properties.Relais(0)
        DataIsChanged = HoldDataIsChanged
        ' Unlike HandleControlChange, this also requires DataIsChanged, so btAdopt stays off when
        ' nothing was edited.
        btAdopt.Enabled = DataIsChanged And meRight(Var.eUserRights.WriteToDevice)
    End Sub

    Private Sub lblRel2_Click(sender As System.Object, e As System.EventArgs) Handles lblRel2.Click
        Dim HoldDataIsChanged As Boolean

        Me.lblRel1.BackColor = Color.Transparent
        Me.lblRel2.BackColor = Color.FromArgb(200, 200, 220)
        Me.lblRel3.BackColor = Color.Transparent
        Me.lblRel4.BackColor = Color.Transparent
        Me.lblRel1.Font = New Font(lblRel1.Font.FontFamily, lblRel1.Font.Size, FontStyle.Regular)
        Me.lblRel2.Font = New Font(lblRel2.Font.FontFamily, lblRel2.Font.Size, FontStyle.Bold)
        Me.lblRel3.Font = New Font(lblRel3.Font.FontFamily, lblRel3.Font.Size, FontStyle.Regular)
        Me.lblRel4.Font = New Font(lblRel4.Font.FontFamily, lblRel4.Font.Size, FontStyle.Regular)

        btnOK.Focus()
        Application.DoEvents()
        HoldDataIsChanged = DataIsChanged
        RelaisBinding.DataSource = Device.Properties.Relais(1)
        DataIsChanged = HoldDataIsChanged
        btAdopt.Enabled = DataIsChanged And meRight(Var.eUserRights.WriteToDevice)
    End Sub

    Private Sub lblRel13Click(sender As System.Object, e As System.EventArgs) Handles lblRel3.Click
        Dim HoldDataIsChanged As Boolean

        Me.lblRel1.BackColor = Color.Transparent
        Me.lblRel2.BackColor = Color.Transparent
        Me.lblRel3.BackColor = Color.FromArgb(200, 200, 220)
        Me.lblRel4.BackColor = Color.Transparent
        Me.lblRel1.Font = New Font(lblRel1.Font.FontFamily, lblRel1.Font.Size, FontStyle.Regular)
        Me.lblRel2.Font = New Font(lblRel2.Font.FontFamily, lblRel2.Font.Size, FontStyle.Regular)
        Me.lblRel3.Font = New Font(lblRel3.Font.FontFamily, lblRel3.Font.Size, FontStyle.Bold)
        Me.lblRel4.Font = New Font(lblRel4.Font.FontFamily, lblRel4.Font.Size, FontStyle.Regular)

        btnOK.Focus()
        Application.DoEvents()
        HoldDataIsChanged = DataIsChanged
        RelaisBinding.DataSource = Device.Properties.Relais(2)
        DataIsChanged = HoldDataIsChanged
        btAdopt.Enabled = DataIsChanged And meRight(Var.eUserRights.WriteToDevice)
    End Sub

    Private Sub lblRel4_Click(sender As System.Object, e As System.EventArgs) Handles lblRel4.Click
        Dim HoldDataIsChanged As Boolean

        Me.lblRel1.BackColor = Color.Transparent
        Me.lblRel2.BackColor = Color.Transparent
        Me.lblRel3.BackColor = Color.Transparent
        Me.lblRel4.BackColor = Color.FromArgb(200, 200, 220)
        Me.lblRel1.Font = New Font(lblRel1.Font.FontFamily, lblRel1.Font.Size, FontStyle.Regular)
        Me.lblRel2.Font = New Font(lblRel2.Font.FontFamily, lblRel2.Font.Size, FontStyle.Regular)
        Me.lblRel3.Font = New Font(lblRel3.Font.FontFamily, lblRel3.Font.Size, FontStyle.Regular)
        Me.lblRel4.Font = New Font(lblRel4.Font.FontFamily, lblRel4.Font.Size, FontStyle.Bold)

        btnOK.Focus()
        Application.DoEvents()

        HoldDataIsChanged = DataIsChanged
        RelaisBinding.DataSource = Device.Properties.Relais(3)
        DataIsChanged = HoldDataIsChanged
        btAdopt.Enabled = DataIsChanged And meRight(Var.eUserRights.WriteToDevice)
    End Sub
    ''' <summary>
    ''' Returns the 1-based number of the relay bound to RelaisBinding by comparing object identity.
    ''' If Relais(2) is bound, the result is "3". It returns "0" when none matches and "-1" after an
    ''' exception.
    ''' </summary>
    Private Function GetSelectedRelais() As String
        Try
            Dim Relais As Integer
            For i As Integer = 0 To Device.Properties.Relais.Length - 1
                If RelaisBinding.DataSource Is Device.Properties.Relais(i) Then
                    Relais = i + 1
                End If
            Next
            Return CStr(Relais)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "-1"
        End Try
    End Function
    Private Sub llRelaisOn_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOn.LinkClicked
        Try
            If CheckWriteProtection() = False Then Exit Sub
            ' The test command is chosen by which relay object is bound. If none matches,
            ' TestData.Test keeps its previous value.
            If RelaisBinding.DataSource Is Device.Properties.Relais(0) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais1
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(1) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais2
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(2) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais3
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(3) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais4
            End If
            ' Parameter "1;" switches the chosen relay on. The off handler sends "0;".
            Device.TestData.Parameter = "1;"

            If Device.TestCommand(Device.TestData, 0) = eCODE.SUCCESS Then
                ' Only a successful command is logged, under event 339 with the relay number in
                ' brackets, for example "[2] ".
                INI.WriteUserEvt(Now, 339, "[" & GetSelectedRelais() & "] " & Device.Measure.Description.Trim & " " & Device.Measure.Serialnumber)
            End If
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same relay selection as the on handler, but it sends "0;" and logs event 340.
    ''' </summary>
    Private Sub llRelaisOff_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOff.LinkClicked
        Try
            If CheckWriteProtection() = False Then Exit Sub
            If RelaisBinding.DataSource Is Device.Properties.Relais(0) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais1
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(1) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais2
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(2) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais3
            End If
            If RelaisBinding.DataSource Is Device.Properties.Relais(3) Then
                Device.TestData.Test = IxlaVia.HP23.DeviceTest.eTest.SetRelais4
            End If
            Device.TestData.Parameter = "0;"

            If Device.TestCommand(Device.TestData, 0) = eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, 340, "[" & GetSelectedRelais() & "] " & Device.Measure.Description.Trim & " " & Device.Measure.Serialnumber)
            End If
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the first analog-output label and binds DACBinding to the first DAC's settings.
    ''' It keeps the change flag and computes btAdopt the same way as the relay handlers.
    ''' </summary>
    Private Sub lblAn1_Click(sender As System.Object, e As System.EventArgs) Handles lblAn1.Click
        Dim HoldDataIsChanged As Boolean

        Me.lblAn1.BackColor = Color.FromArgb(200, 200, 220)
        Me.lblAn2.BackColor = Color.Transparent
        Me.lblAn3.BackColor = Color.Transparent
        Me.lblAn4.BackColor = Color.Transparent
        Me.lblAn1.Font = New Font(lblAn1.Font.FontFamily, lblAn1.Font.Size, FontStyle.Bold)
        Me.lblAn2.Font = New Font(lblAn2.Font.FontFamily, lblAn2.Font.Size, FontStyle.Regular)
        Me.lblAn3.Font = New Font(lblAn3.Font.FontFamily, lblAn3.Font.Size, FontStyle.Regular)
        Me.lblAn4.Font = New Font(lblAn4.Font.FontFamily, lblAn4.Font.Size, FontStyle.Regular)

        btnOK.Focus()
        Application.DoEvents()
        HoldDataIsChanged = DataIsChanged
        DACBinding.DataSource = Device.Properties.DAC(0)
        DataIsChanged = HoldDataIsChanged
        btAdopt.Enabled = DataIsChanged And meRight(Var.eUserRights.WriteToDevice)
    End Sub

#End Region


End Class
