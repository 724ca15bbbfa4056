Imports IxlaVia
Imports System.IO

Partial Public Class frmHygroLab
    Inherits MyBaseForm

#Region "Main Form Functions"

#Region "Touchscreen Properties"

    ''' <summary>
    ''' Fills the humidity alarm and fixed-value text boxes from probe index (0 to 3) and switches
    ''' the unit labels between Aw and %. The raw probe values are written first and then
    ''' overwritten with scaled ones when AWQEnable is set, so the boxes always match the unit the
    ''' labels show.
    ''' </summary>
    Private Sub ApplyHumiValues(ByVal index As Integer)

        txtHumiLow.Text = Device.Properties.Probes(index).Alarm1Low
        txtHumiHigh.Text = Device.Properties.Probes(index).Alarm1Hi
        txtHumiHysterese.Text = Device.Properties.Probes(index).Alarm1Hy
        txtFix1.Text = Device.Properties.Probes(index).FixValue1

        ' In Aw mode the stored value is 100 times the shown one: a stored Alarm1Low of 85 shows
        ' as 0.85. The % unit text box and its two labels are hidden, because Aw has no separate
        ' unit to pick.
        If Device.Properties.AWQEnable = True Then
            Label5.Text = "Aw"
            Label20.Text = "Aw"

            Label1.Visible = False
            Label17.Visible = False
            txtUnitHumi.Visible = False

            txtHumiLow.Text = Device.Properties.Probes(index).Alarm1Low / 100
            txtHumiHigh.Text = Device.Properties.Probes(index).Alarm1Hi / 100
            txtHumiHysterese.Text = Device.Properties.Probes(index).Alarm1Hy / 100
            txtFix1.Text = Device.Properties.Probes(index).FixValue1 / 100
        Else
            Label5.Text = "%"
            Label20.Text = "%"
            Label1.Visible = True
            Label17.Visible = True
            txtUnitHumi.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reverses ApplyHumiValues and must use the same AWQEnable state that was used when the boxes
    ''' were filled. Otherwise a value shown as 0.85 would be stored as 0.85 instead of 85.
    ''' </summary>
    Private Sub RetrieveHumiValues(ByVal index As Integer)
        Device.Properties.Probes(index).Alarm1Low = RoVal(txtHumiLow.Text)
        Device.Properties.Probes(index).Alarm1Hi = RoVal(txtHumiHigh.Text)
        Device.Properties.Probes(index).Alarm1Hy = RoVal(txtHumiHysterese.Text)
        Device.Properties.Probes(index).FixValue1 = RoVal(txtFix1.Text)

        ' This undoes the division by 100 from ApplyHumiValues. For example, an entry of 0.85
        ' becomes Math.Round(RoVal's 0.85 * 100, 3) = 85. Rounding to 3 places removes
        ' floating-point residue from the multiplication.
        If Device.Properties.AWQEnable = True Then
            Device.Properties.Probes(index).Alarm1Low = Math.Round(RoVal(txtHumiLow.Text) * 100, 3)
            Device.Properties.Probes(index).Alarm1Hi = Math.Round(RoVal(txtHumiHigh.Text) * 100, 3)
            Device.Properties.Probes(index).Alarm1Hy = Math.Round(RoVal(txtHumiHysterese.Text) * 100, 3)
            Device.Properties.Probes(index).FixValue1 = Math.Round(RoVal(txtFix1.Text) * 100, 3)
        End If


    End Sub

#End Region

    '###################################################################################################
    '###################################################################################################

    Private Sub SelectProbe(ByVal index As Integer)
        ' Only the four probe slots 0 to 3 exist. Any other index leaves the bindings and
        ' CurrentProbe untouched.
        If index < 0 Or index > 3 Then Exit Sub

        ' The flag is saved before rebinding and put back afterwards, so switching probes leaves
        ' DataIsChanged and btAdopt as they were.
        Dim val As Boolean = DataIsChanged
        ' Edits in the text boxes belong to the probe shown before. They are copied back to that
        ' probe before the boxes are refilled, or they would be lost. A CurrentProbe of -1 skips
        ' this step.
        If CurrentProbe >= 0 Then RetrieveHumiValues(CurrentProbe)

        PropertiesP1Binding.DataSource = Device.Properties.Probes(index)
        Probe1Binding.DataSource = Device.Measure.Probe(index)

        ApplyHumiValues(index)
        ' CurrentProbe tells the next SelectProbe and WriteDeviceData which probe the text boxes
        ' currently hold.
        CurrentProbe = index
        DataIsChanged = val
        ' Adopt is only enabled when there are unsaved changes and the user has the WriteToDevice
        ' right.
        btAdopt.Enabled = (DataIsChanged And Var.meRight(Var.eUserRights.WriteToDevice))

    End Sub

#Region "FW-Update Sub's"

    ''' <summary>
    ''' Accepts a .ROF firmware file only if it passes three checks in order: every required
    ''' container field is present, the device's type ID is in the file's list, and the device
    ''' firmware is not older than the file's minimum. The first check that fails sets lblStatus and
    ''' returns False.
    ''' </summary>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim filename As String = Path.GetFileName(filePath)

        Dim FWContainer As FirmwareContainer = FirmwareContainer.LoadFromFile(filePath)
        With FWContainer
            ' A MaxLineLenght of 0 counts as a missing field, the same as any Nothing field. Or
            ' evaluates every operand, so each property is read even after one has failed.
            If .FirmwareData Is Nothing Or .FirmwareFileName Is Nothing Or .FirmwareVersion Is Nothing Or .MinUpdateVersion Is Nothing Or .MaxLineLenght = 0 Or .StartChar Is Nothing Or .ValidDeviceIDs Is Nothing Then
                lblStatus.Text = LNG("$068keine gültige Datei")
                Return False
            End If
        End With

        ' The ID list may be separated by commas, semicolons or spaces. Mixed separators such as
        ' "A1, A2" also produce empty entries, but those never equal a real type ID.
        Dim DevList As List(Of String) = New List(Of String)(FWContainer.ValidDeviceIDs.Split(","c, ";"c, " "c))

        ' The type ID is the device's IDChar followed directly by its DeviceTyp, with no
        ' separator. It must match a list entry exactly.
        Dim TypeID As String = Device.MFG.IDChar & Device.MFG.DeviceTyp
        If Not DevList.Contains(TypeID) Then
            lblStatus.Text = LNG("$523Firware nicht für diese Gerät")
            Return False
        End If

        ' The device version has its "V" and "B" letters removed and is cut at the first "-". For
        ' example, "V1.20-B3" becomes "1.20-3" and then "1.20". That number is compared with the
        ' file's MinUpdateVersion, and a smaller device version blocks the update.
        If Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-"c)(0), 0) < Tools.GetSingleFromString(FWContainer.MinUpdateVersion, 100) Then
            lblStatus.Text = LNG("$524Aktuelle Firmware kann nicht updatet werden")
            Return False
        End If


        Return True


    End Function

    ''' <summary>
    ''' A .HEX file has no header to inspect, so the only check is that its file name starts with
    ''' the device name, with the name's surrounding spaces trimmed. The comparison is
    ''' case-sensitive.
    ''' </summary>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim filename As String = Path.GetFileName(filePath)
        If filename.StartsWith(Device.MFG.DeviceName.Trim()) Then
            Return True
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
        End If


        Return False
    End Function


#End Region

#End Region 'Main Form Functions

    '###################################################################################################
    '###################################################################################################

#Region "Main TreeView Navigation"

    ''' <summary>
    ''' Handles navigation in the tree. A parent node passes selection on to its first child, and a
    ''' leaf node brings the panel with the same name to the front. Probe and formula nodes also
    ''' rebind the shared bindings to the probe number taken from the node name.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try

            ' Selecting the first child raises AfterSelect again for that child. The current call
            ' ends here so the leaf is handled only once.
            If e.Node.GetNodeCount(False) > 0 Then
                e.Node.Expand()
                TreeView1.SelectedNode = e.Node.Nodes(0)
                Exit Sub
            End If

            For Each pnl As Panel In SplitContainer1.Panel2.Controls
                If pnl.Name = e.Node.Name Then
                    pnl.BringToFront()
                End If
            Next

            ' All four probe nodes share the single panel pnlProbe1. Only the bound data changes,
            ' through SelectProbe.
            If e.Node.Name.StartsWith("pnlProbe") Then
                pnlProbe1.BringToFront()

                ' Node names end in a 1-based number: "pnlProbe3" gives index 2.
                Dim index As Integer = CType(e.Node.Name.Replace("pnlProbe", ""), Integer) - 1
                SelectProbe(index)
                ' The text key is built from the index. "+" binds tighter than "&", so index 0
                ' gives "$025Probe" and index 3 gives "$028Probe".
                lblProbe.Text = LNG("$0" & index + 25 & "Probe")

                ' An empty ProbeVersion is treated as no probe being connected. The serial and
                ' version fields are then hidden and the no-probe label is shown.
                If Device.Measure.Probe(index).ProbeVersion.Trim = "" Then
                    lblNoProbe1.Visible = True
                    lblProbeSerialData.Visible = False
                    lblProbeVersionData.Visible = False
                Else
                    lblNoProbe1.Visible = False
                    lblProbeSerialData.Visible = True
                    lblProbeVersionData.Visible = True
                End If

            End If


            ' Formula nodes share pnlFormula and rebind directly instead of calling SelectProbe.
            ' As a result, CurrentProbe and the humidity text boxes are left unchanged here.
            If e.Node.Name.StartsWith("pnlFormula") Then
                pnlFormula.BringToFront()

                Dim index As Integer = CType(e.Node.Name.Replace("pnlFormula", ""), Integer) - 1
                ' As in SelectProbe, the change flag is kept across the rebinding.
                Dim val As Boolean = DataIsChanged
                PropertiesP1Binding.DataSource = Device.Properties.Probes(index)
                Probe1Binding.DataSource = Device.Measure.Probe(index)
                DataIsChanged = val
                btAdopt.Enabled = (DataIsChanged And Var.meRight(Var.eUserRights.WriteToDevice))

                ' For example, index 0 gives the key "$286Probe" and index 3 gives "$289Probe".
                lblFormula.Text = LNG("$" & index + 286 & "Probe")
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region 'Main TreeView Navigation

    '###################################################################################################
    '###################################################################################################

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK writes the data and then closes. The form closes only if nothing had changed or the write
    ''' succeeded, and it stays open after a failure.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        WriteDeviceData(True)
    End Sub

    ''' <summary>
    ''' Adopt writes the data but keeps the form open.
    ''' </summary>
    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub


    ''' <summary>
    ''' Writes the edited properties to the device. On success it stamps the FDA record, logs a user
    ''' event, and mirrors the alarm settings of all four probes into StrMyUnitDB(INI_Index). It
    ''' also copies the description into the unit name before clearing the change state.
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)

        Try
            ' With nothing to write, no device traffic happens. OK still closes the form, but
            ' DialogResult and refeshTreeView are not set on this path.
            If Not DataIsChanged Then
                If closeAfter Then Me.Close()
                Exit Sub
            End If
            ' A protected device that has not yet been unlocked prompts for its password here. A
            ' wrong or empty entry ends the write without any message beyond lblStatus.
            If CheckWriteProtection() = False Then Exit Sub


            ' The humidity text boxes are not bound directly. Their values have to be copied into
            ' the probe before Device.Properties is sent.
            If CurrentProbe >= 0 Then RetrieveHumiValues(CurrentProbe)

            ' The FDA record and the local unit database are only touched after the properties
            ' themselves were written successfully.
            If Device.Write(Device.Properties) = AsciiProtocol.eCODE.SUCCESS Then
                Device.FDA.PropertyID = IniFile.StrLiscense.lLiscenseSNR
                Device.FDA.PropertyDate = Now
                Device.Write(Device.FDA)
                INI.WriteUserEvt(Now, 267, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)

                ' ReDim (3) creates the four slots 0 to 3 that the loop below fills. An array that
                ' already exists is reused as it is.
                If StrMyUnitDB(INI_Index).AlarmSettings Is Nothing Then ReDim StrMyUnitDB(INI_Index).AlarmSettings(3)
                For i As Integer = 0 To 3
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Low1 = Device.Properties.Probes(i).Alarm1Low
                    StrMyUnitDB(INI_Index).AlarmSettings(i).High1 = Device.Properties.Probes(i).Alarm1Hi
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Enable1 = Device.Properties.Probes(i).Alarm1Enable
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Low2 = Device.Properties.Probes(i).Alarm2Low
                    StrMyUnitDB(INI_Index).AlarmSettings(i).High2 = Device.Properties.Probes(i).Alarm2Hi
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Enable2 = Device.Properties.Probes(i).Alarm2Enable
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Low3 = Device.Properties.Probes(i).Alarm3Low
                    StrMyUnitDB(INI_Index).AlarmSettings(i).High3 = Device.Properties.Probes(i).Alarm3Hi
                    StrMyUnitDB(INI_Index).AlarmSettings(i).Enable3 = Device.Properties.Probes(i).Alarm3Enable
                    StrMyUnitDB(INI_Index).AlarmSettings(i).SerialNumber = Device.Measure.Probe(i).ProbeSerialnumber
                Next
                IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description
                CheckMakeProtokoll()
                ' Clearing the flag and disabling Adopt marks the device and the form as being in
                ' sync again.
                DataIsChanged = False
                btAdopt.Enabled = False
                pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")

                ' refeshTreeView and DialogResult.OK are only set on a successful write that was
                ' made through OK.
                If closeAfter Then
                    DialogResult = DialogResult.OK
                    refeshTreeView = True
                    Me.Close()
                End If

            Else
                pbProgress.Visible = False
                lblStatus.Text = LNG("$006Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Progress callback raised by the device during writes. WriteIndex 0 sets up the bar, and any
    ''' WriteIndex above MaxIndex hides it.
    ''' </summary>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        Try
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
            ElseIf WriteIndex <= MaxIndex Then
                ' The percentage is computed in Double. For example, WriteIndex 3 of MaxIndex 12
                ' shows "25%". This branch is only reached with WriteIndex of at least 1, so
                ' MaxIndex is then at least 1 as well.
                lblStatus.Text = LNG("$050Writing") & " " & Format((CDbl(WriteIndex) / CDbl(MaxIndex) * 100), "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If
            StatusStrip1.Refresh()
            ' The write runs on the UI thread. DoEvents lets the bar and status text repaint
            ' between callbacks.
            Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the trackbar value to the device at once as test command 12. It then marks the data as
    ''' changed so the setting is also included in the next property write.
    ''' </summary>
    Private Sub llContrast_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked

        Try
            If CheckWriteProtection() = False Then Exit Sub

            Device.TestData.Parameter = tbContrast.Value
            Device.TestData.TestNumber = 12

            Dim iCount As Integer
            ' The command is repeated only while it times out. iCount stops the loop after at most
            ' six calls, with 10 ms between them. Other error codes end the loop at once and are
            ' not reported.
            Do While Device.TestCommand(Device.TestData) = AsciiProtocol.eCODE.TIMEOUT_ERROR And iCount < 5
                iCount = iCount + 1
                System.Threading.Thread.Sleep(10)
            Loop

            lblStatus.Text = ""
            DataIsChanged = True
            ' The result of the command is not checked. Adopt is enabled whenever the user has the
            ' write right.
            btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a language file picked by the user into Device.Language and writes it to the device
    ''' straight away. This is separate from the properties and from DataIsChanged.
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Dim OpenFileDialog1 As New OpenFileDialog

        Try

            If CheckWriteProtection() = False Then Exit Sub
            Dim sFilter As String = "*.LNG|*.LNG| *.*|*.*"
            OpenFileDialog1.Filter = sFilter
            ' The starting folder is chosen in this order: the application's language\Unit folder
            ' if it exists, then the default SYS path when no properties folder is configured,
            ' otherwise the properties folder.
            If Directory.Exists(AppDirectory & "\language\Unit") Then
                OpenFileDialog1.InitialDirectory = AppDirectory & "\language\Unit"
            ElseIf IniFile.StrHW4Set.DirectoryProperties = "" Then
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then

                Dim Path As String = OpenFileDialog1.FileName
                If HygroLab.LoadFromXML(Path, Device.Language) = True Then
                    ' SlaveMode is taken from the connected device rather than from the file
                    ' before the write.
                    Device.Language.SlaveMode = Device.Slave
                    Dim ret As AsciiProtocol.eCODE = Device.Write(Device.Language)
                    pbProgress.Visible = False
                    If ret = AsciiProtocol.eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$002OK")
                        INI.WriteUserEvt(Now, 277, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & OpenFileDialog1.FileName)
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#Region "Unit Changes"

    ''' <summary>
    ''' Sets all five unit properties to the imperial set in one step. The change is only stored in
    ''' memory until the next device write.
    ''' </summary>
    Private Sub llUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
        Try
            ShowUnitChangeWarning()
            Device.Properties.UnitTemp = HygroLab.HygroLabProperties.eUnit.UNIT_F
            Device.Properties.UnitEnthalpie = HygroLab.HygroLabProperties.eUnit.UNIT_BTUlb
            Device.Properties.UnitPressure = HygroLab.HygroLabProperties.eUnit.UNIT_PSI
            Device.Properties.UnitConcVolume = HygroLab.HygroLabProperties.eUnit.UNIT_grft3
            Device.Properties.UnitConcWeigth = HygroLab.HygroLabProperties.eUnit.UNIT_grlb
            ' ResetBindings(False) makes the bound controls re-read the values. The property list
            ' itself is unchanged.
            PropertiesBinding.ResetBindings(False)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub llUnitMetric_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
        Try
            ShowUnitChangeWarning()
            Device.Properties.UnitTemp = HygroLab.HygroLabProperties.eUnit.UNIT_C
            Device.Properties.UnitEnthalpie = HygroLab.HygroLabProperties.eUnit.UNIT_kJkg
            Device.Properties.UnitPressure = HygroLab.HygroLabProperties.eUnit.UNIT_hPa
            Device.Properties.UnitConcVolume = HygroLab.HygroLabProperties.eUnit.UNIT_gm3
            Device.Properties.UnitConcWeigth = HygroLab.HygroLabProperties.eUnit.UNIT_gkg
            PropertiesBinding.ResetBindings(False)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switching Aw mode changes how the humidity text boxes are scaled.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowAwUnitChangeWarning()
        txtUnitHumi.Visible = Not CheckBox6.Checked
        ' Setting CurrentProbe to -1 makes the next SelectProbe or write skip copying back text
        ' box values that were formatted for the old mode.
        CurrentProbe = -1
    End Sub

#End Region

    ''' <summary>
    ''' The unit combo boxes only show the warning. The new unit itself reaches Device.Properties
    ''' through data binding.
    ''' </summary>
    Private Sub cmbUnitTemperature_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitTemperature.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitAbsHumi_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitAbsHumi.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub


    Private Sub cmbUnitConcentration_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitConcentration.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitEnthalpie_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitEnthalpie.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitPressure_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitPressure.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    ''' <summary>
    ''' Returns True when the device is not protected, when the password was already entered on this
    ''' form, or when the entered password matches. An empty entry, a wrong password or an exception
    ''' leaves the default False.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' PasswordEntered stays True for the rest of the form's lifetime, so the user is asked
            ' at most once after a correct entry.
            If (PasswordEntered = False) And (Device.Properties.Protection = True) Then
                Dim EnteredPW As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                ' The comparison with "" is a string comparison. It is true for any non-blank
                ' entry after trimming.
                If EnteredPW > "" Then
                    If EnteredPW = Device.Properties.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                        Exit Function
                    End If
                Else
                    Exit Function
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Turns device write protection on or off in Device.Properties. The change only reaches the
    ''' device with the next write, so it also sets DataIsChanged.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try

            If Device.Properties.Protection = False Then
                Dim EnteredPW As String = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If EnteredPW > "" Then
                    Device.Properties.Password = EnteredPW
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' Setting a new password counts as already unlocked. The write that stores the
                    ' protection will therefore not ask for it again.
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                Dim EnteredPW As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If EnteredPW > "" Then
                    ' Protection is lifted with the stored password. It is also lifted with the
                    ' literal "!resume!" while the device's PowerupTime is below 60.
                    If (EnteredPW = Device.Properties.Password) Or ((Device.StatusInfo.PowerupTime < 60) And (EnteredPW = "!resume!")) Then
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
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Device.Properties with the contents of a .DAT file and rebinds the form. The result
    ''' is treated as an unsaved change that Adopt or OK must write.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim xmlFile As New OpenFileDialog
        Try
            Dim sFilter As String = "*.DAT|*.DAT| *.*|*.*"
            xmlFile.Filter = sFilter
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                xmlFile.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                xmlFile.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If xmlFile.ShowDialog = DialogResult.OK Then
                Dim Path As String = xmlFile.FileName
                Dim devProps As IxlaVia.HygroLab.HygroLabProperties = Device.Properties
                If HygroLab.LoadFromXML(Path, Device.Properties) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password
                    Device.Properties.SlaveMode = Device.Slave
                    ActivateDataBinding()
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                    lblStatus.Text = LNG("$002OK")
                Else
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Saves Device.Properties as it is held in memory to a .DAT file. It uses the same
    ''' starting-folder rule as Open.
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim xmlFile As New SaveFileDialog
        Try
            Dim sFilter As String = "*.DAT|*.DAT| *.*|*.*"
            xmlFile.Filter = sFilter
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                xmlFile.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                xmlFile.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If xmlFile.ShowDialog = DialogResult.OK Then
                Dim Path As String = xmlFile.FileName
                HygroLab.SaveToXML(Path, Device.Properties)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs a firmware update after confirmation and a file check, then stamps and reads back the
    ''' new version. Slave devices get an extra warning, and any answer other than Yes cancels.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim xmlFile As New OpenFileDialog
        Dim answer As DialogResult

        Try
            If CheckWriteProtection() = False Then Exit Sub

            If Device.Slave = False Then
                answer = MsgBox(LNG("$080Weiterfahren?"), MsgBoxStyle.YesNoCancel, LNG("$081Update"))
            Else
                'warning SLAVE
                answer = MsgBox(LNG("$082Warnung") & vbCrLf & _
                                LNG("$080Weiterfahren?"), MsgBoxStyle.YesNoCancel, LNG("$081Update"))
            End If


            If answer = DialogResult.Yes Then
                xmlFile.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    xmlFile.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    xmlFile.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
                answer = xmlFile.ShowDialog
                If answer = DialogResult.OK Then
                    'Do the Update
                    Dim Filename As String = System.IO.Path.GetFileName(xmlFile.FileName)
                    Dim ext As String = System.IO.Path.GetExtension(Filename)

                    ' Any extension other than .hex or .rof leaves checkOK False, so nothing
                    ' happens and no message is shown.
                    Dim checkOK As Boolean = False
                    If ext.ToLower.Equals(".hex") Then
                        checkOK = checkHexFile(xmlFile.FileName)
                    ElseIf ext.ToLower.Equals(".rof") Then
                        checkOK = checkRofFile(xmlFile.FileName)
                    End If

                    If checkOK Then
                        lblStatus.Text = LNG("$059Erase..")
                        Me.Cursor = Cursors.WaitCursor
                        Refresh()
                        ' The HEX or ROF file is passed to Device.FirmwareUpdate unchanged. Its
                        ' progress reaches pbProgress through WriteDataProgress.
                        If Device.FirmwareUpdate(xmlFile.FileName) Then
                            ' The program waits two seconds after the update before sending
                            ' further commands to the device.
                            System.Threading.Thread.Sleep(2000)
                            Device.FDA.UpdateDate = Now
                            Device.FDA.UpdateID = IniFile.StrLiscense.lLiscenseSNR
                            ' A failed FDA write is tried once more; the labels show the update only once it is written.
                            If Device.Write(Device.FDA) = AsciiProtocol.eCODE.SUCCESS OrElse Device.Write(Device.FDA) = AsciiProtocol.eCODE.SUCCESS Then
                                lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString & " " & Device.FDA.UpdateDate.ToShortTimeString
                                lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")
                            End If

                            ' Reading Measure again shows the version now reported by the device.
                            ' If the read fails, the old label stays.
                            If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then
                                lblDeviceVersionData.Text = Device.Measure.Version
                            End If
                            lblStatus.Text = LNG("$060Update beendet")
                            INI.WriteUserEvt(Now, 344, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & Filename)
                        Else
                            lblStatus.Text = LNG("$061Error")
                        End If
                        Me.Cursor = Cursors.Default
                        pbProgress.Visible = False
                    End If

                End If
            End If

        Catch ex As Exception
            ' An exception can occur after the wait cursor was set, so it is reset here too.
            Me.Cursor = Cursors.Default
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub

End Class
