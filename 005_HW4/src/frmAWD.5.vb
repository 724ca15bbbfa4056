' Handles firmware updates of the connected device, tracks unsaved edits on the form, opens the
' protocol and serial-number dialogs, and switches the humidity unit. For a firmware update,
' tsmUpdate_Click checks write protection and asks for confirmation, then lets the user pick a
' file. It validates that file with checkHexFile or checkRofFile according to its extension,
' flashes it through Device.FirmwareUpdate, and writes the update date and ID back into
' Device.Properties. AddHandlerToControls routes change events from editable controls to
' HandleControlChange, which sets the shared DataIsChanged flag and enables btAdopt. The nested
' classes pair a display name with a value so combo boxes can show text while holding the value.
Imports System.IO
Imports IxlaVia
Imports RoChart
Imports System.Text.RegularExpressions

Partial Public Class frmAWD
    Inherits MyBaseForm

#Region "Classes for content of combobox"
    ''' <summary>
    ''' Represent an Unit ("Rh", "g/m³", "Tdp") for the combobox
    ''' </summary>
    ''' <remarks></remarks>
    Private Class Unit

        Sub New(ByVal Name As String, ByVal Value As AWD.DeviceProperties.eUnit)
            myName = Name
            myValue = Value
        End Sub

        Private myName As String
        Private myValue As AWD.DeviceProperties.eUnit

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As AWD.DeviceProperties.eUnit
            Get
                Return myValue
            End Get
        End Property

        ''' <summary>
        ''' Exposes the enum as a Byte through an implicit conversion, so an eUnit value outside 0
        ''' to 255 would raise an OverflowException here rather than wrap around.
        ''' </summary>
        Public ReadOnly Property ByteValue() As Byte
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds a display name and an eCalculation value for a combo box entry; it has the same shape
    ''' as Unit but no byte view.
    ''' </summary>
    Private Class Calc

        Sub New(ByVal Name As String, ByVal Value As AWD.DeviceProperties.eCalculation)
            myName = Name
            myValue = Value
        End Sub

        Private myName As String
        Private myValue As AWD.DeviceProperties.eCalculation

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As AWD.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds a display name and a raw byte, for combo box entries whose value is not an enum.
    ''' </summary>
    Private Class ByteClass
        Sub New(ByVal Name As String, ByVal Value As Byte)
            myName = Name
            myValue = Value
        End Sub

        Private myName As String
        Private myValue As Byte

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As Byte
            Get
                Return myValue
            End Get
        End Property
    End Class

#End Region


    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim frmFb As New OpenFileDialog

        Try
            ' Leaves before any dialog opens when the write-protection check fails, so a protected
            ' device is never flashed.
            If CheckWriteProtection() = False Then Exit Sub

            ' Only Yes continues. No and Cancel both end the handler without any status message.
            If MsgBox(LNG("$201Warnung"), MsgBoxStyle.YesNoCancel, LNG("$202Update")) = MsgBoxResult.Yes Then

                frmFb.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
                ' Falls back to the default system-file path when no properties directory is
                ' stored, so the dialog always has a starting folder.
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    frmFb.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    frmFb.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If


                If frmFb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Keeps only the file name without its folder; it is used for the extension
                    ' test and the log entry, while the full path frmFb.FileName goes to the
                    ' checks and the flash.
                    Dim FileName = Path.GetFileName(frmFb.FileName)
                    Dim strExtension = Path.GetExtension(FileName)

                    Dim blnFileChecked As Boolean = False

                    ' The extension is lowercased first, so ".HEX" and ".hex" both match. Any
                    ' other extension leaves blnFileChecked False, and the handler then ends
                    ' without flashing.
                    If strExtension.ToLower.Equals(".hex") Then
                        blnFileChecked = checkHexFile(frmFb.FileName)
                    ElseIf strExtension.ToLower.Equals(".rof") Then
                        blnFileChecked = checkRofFile(frmFb.FileName)
                    End If

                    If blnFileChecked Then

                        lblStatus.Text = LNG("$059Erase..")
                        Me.Cursor = Cursors.WaitCursor
                        ' Refresh paints the status text and wait cursor before the blocking flash
                        ' call, which would otherwise keep the window from redrawing.
                        Me.Refresh()
                        'Von Datei Exceptionwaren abgesichert
                        If Device.FirmwareUpdate(frmFb.FileName) Then
                            ' Waits two seconds after flashing before the device is addressed
                            ' again.
                            System.Threading.Thread.Sleep(2000)
                            Device.Properties.UpdateDate = Now
                            Device.Properties.Update_ID = IniFile.StrLiscense.lLiscenseSNR
                            ' WriteMode is 1 only for the property write that follows; both exit
                            ' paths below set it back to 0.
                            Device.Properties.WriteMode = 1
                            ' A failed write of the update date and ID is retried once after 2 s.
                            ' If the retry fails too, the labels are left as they are and the
                            ' status shows the error; the flash is logged in either case.
                            If Device.Write(Device.Properties, -1) <> AsciiProtocol.eCODE.SUCCESS Then
                                System.Threading.Thread.Sleep(2000)
                                If Device.Write(Device.Properties, -1) <> AsciiProtocol.eCODE.SUCCESS Then
                                    Device.Properties.WriteMode = 0
                                    lblStatus.Text = LNG("$061Error")
                                    Var.INI.WriteUserEvt(Now, Var.eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & FileName)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If

                            Device.Properties.WriteMode = 0
                            lblFWUpdDate.Text = Device.Properties.UpdateDate.ToShortDateString & " " & Device.Properties.UpdateDate.ToShortTimeString
                            ' Pads the ID to eight digits, e.g. 1234 becomes "00001234".
                            lblFWUpdID.Text = Format(Device.Properties.Update_ID, "00000000")

                            ' The version label is refreshed only when the measure read succeeds;
                            ' otherwise it keeps the version shown before the update.
                            If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then
                                lblDeviceVersionData.Text = Device.Measure.Version
                            End If
                            lblStatus.Text = LNG("$060Update beendet")

                            Var.INI.WriteUserEvt(Now, Var.eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & FileName)
                        Else
                            ' A failed flash hides the progress bar and writes no user event,
                            ' unlike the paths after a successful flash.
                            lblStatus.Text = LNG("$061Error")
                            pbProgress.Visible = False
                        End If
                        Me.Cursor = Cursors.Default

                    End If
                End If
            End If

        Catch ex As Exception
            ' An exception restores the cursor and is logged, but lblStatus keeps whatever text it
            ' last showed.
            Me.Cursor = Cursors.Default
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "DataChanged"
    ''' <summary>
    ''' Fügt allen Steuerelementen und rekursiv ihren Unterelementen den Änderungs-Handler hinzu
    ''' </summary>
    ''' <param name="TempControl"></param>
    ''' <remarks></remarks>
    Private Sub AddHandlerToControls(ByVal TempControl As Windows.Forms.Control)
        ' Walks the child controls of TempControl and recurses into the listed container types, so
        ' controls nested at any depth inside them are wired. Controls of other types get no
        ' handler from this walk.
        For Each TempControl In TempControl.Controls


            'Text-Box MaskedTextbox
            If TypeOf TempControl Is TextBox Or TypeOf TempControl Is MaskedTextBox Or TypeOf TempControl Is RichTextBox Then
                ' TextChanged also fires when code sets Text, so any filling of these boxes after
                ' the handlers are attached also sets DataIsChanged.
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
                'ComboBox
            ElseIf TypeOf TempControl Is ComboBox Then
                AddSpecialHandlerComboBox(DirectCast(TempControl, ComboBox))
                'Checkbox
            ElseIf TypeOf TempControl Is CheckBox Then
                AddSpecialHandlerCheckBox(DirectCast(TempControl, CheckBox))
                'Radiobutton
            ElseIf TypeOf TempControl Is RadioButton Then
                AddSpecialHandlerRadioButton(DirectCast(TempControl, RadioButton))
            ElseIf TypeOf TempControl Is Panel Or TypeOf TempControl Is GroupBox Or TypeOf TempControl Is TabControl Or TypeOf TempControl Is TabPage Or TypeOf TempControl Is SplitContainer Or TypeOf TempControl Is FlowLayoutPanel Or TypeOf TempControl Is TableLayoutPanel Then  'Abdeckung für Controls mit SubControls
                AddHandlerToControls(TempControl)
            End If
        Next
    End Sub

    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        ' SelectedValueChanged fires on a change of the selected value, not on typing into the
        ' combo box text.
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
    ''' Shared target of every change event wired above. It only raises the flag and never clears
    ''' it.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Handel von Any_Change_Event
        DataIsChanged = True

        ' Sets the button to the write right itself, so a user without that right keeps a disabled
        ' btAdopt even after edits.
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)

    End Sub
#End Region

#Region "Protokoll/Garantie"

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Dim strText As String
        Dim FormShowProtok As frmShowTextFile
        Try
            ' The False argument is passed to GenerateProtocoll as given; the text it returns is
            ' the whole protocol shown to the user.
            strText = GenerateProtocoll(False)


            ' String comparison with "" is true for any non-empty text, so an empty protocol opens
            ' no window.
            If strText > "" Then
                FormShowProtok = New frmShowTextFile(strText)
                ' Opens the protocol non-modally and ties it to the main form as owner.
                FormShowProtok.Show()
                FormShowProtok.Owner = frmMain.GetMainRef()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim strNewSerial As String
        'Für DeviceSerial HW è 8 nun sind es Var.CfGDeviceSerialLength
        Dim sRegEx As New Regex("^[0-9]{1,8}$")
        Try
            strNewSerial = InputBox(LNG("$230Serienummer eingeben (10 Zeichen)") + vbNewLine + LNG("$231Vorsicht, Garantieverlust"))
            ' InputBox returns an empty string on Cancel as well, so cancelling ends here
            ' silently.
            If strNewSerial = "" Then Exit Sub
            If sRegEx.IsMatch(strNewSerial) = False Then
                MsgBox(LNG("$232ungültige Serienummer (Muss aus 10 Zeichen bestehen)"))
                Exit Sub
            End If

            'Für DeviceSerial HW è 8 nun sind es Var.CfGDeviceSerialLength
            strNewSerial = "00" & strNewSerial.PadLeft(8, "0").Substring(0, 8)
            'neue Seriennummer schreiben
            Device.MFG.SerialNumber = strNewSerial
            'Nur die Serial number schreiben und nichts anderes (MFG-Block)
            Device.MFG.WriteMode = AWD.DeviceMFG.eWriteMode.WRITE_SERIALNUMBER

            ' The INI entry, the label and the test command below change only after the device
            ' reports success, so a failed write leaves the local state untouched.
            If Device.Write(Device.MFG, -1) = AsciiProtocol.eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben") & strNewSerial & ")")
                IniFile.StrUnit(INI_Index).sUnitSerialNumber = strNewSerial ' INI eintrag muss verändert werden
                lblDeviceSerialData.Text = strNewSerial

                'Immer alle Parameter aktualisieren um Mainpanal zufrischen weile elstn wird diese Befehl auser in diesem Fall gesendet
                Device.TestData.Test = AWD.DeviceTest.eTest.SoftwareInit
                ' Sends the SoftwareInit test command after the serial number has been written
                ' successfully.
                Device.TestCommand(Device.TestData, 0)

            Else

                MsgBox(LNG("$234Kommunikationsfehler"))
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Helpfile"

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_AWD)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frm As New frmabout
        ' Shown modally and disposed explicitly, because a form shown with ShowDialog is not
        ' disposed when it closes.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

    Private Sub btnCancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        ' Closes with Cancel only while the binding is invalid; otherwise the mouse-up does
        ' nothing here.
        If Me.BindingValid = False Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub cbAWMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Sets the unit code and its display string together, so the enum and the text shown never
        ' disagree.
        If cbAWMode.Checked Then
            Device.Properties.UnitHumi = AWD.DeviceProperties.eUnit.UNIT_HUMI_AW
            Device.Properties.UnitHumiString = "Aw"
        Else
            Device.Properties.UnitHumi = AWD.DeviceProperties.eUnit.UNIT_HUMI
            Device.Properties.UnitHumiString = "rh"
        End If

        ApplyHumiValues()

        ' ResetBindings(False) makes bound controls reread their values after ApplyHumiValues,
        ' without rebuilding the binding metadata.
        Me.PropertiesBinding.ResetBindings(False)
    End Sub


    ''' <summary>
    ''' Checks the current Rof-File for validity to perform a firemware-update
    ''' </summary>
    ''' <param name="filePath">Path of the update file</param>
    ''' <returns><c>True</c> if file is OK, <c>False</c> otherwise</returns>
    ''' <remarks>Check for: File not empty, Valid DeviceIDs to be updated, current version can still be updated</remarks>
    Private Function checkRofFile(ByVal filePath As String) As Boolean
        Dim fileName = Path.GetFileName(filePath)
        Dim strValidId As String
        Dim arrdelimiter() As Char = {",", ";", " "}
        Dim listValidId As List(Of String)

        ' The ROF file is loaded into a FirmwareContainer, whose fields are then checked one by
        ' one.
        Dim RoFw As FirmwareContainer = FirmwareContainer.LoadFromFile(filePath)

        'check for empty file
        With RoFw
            ' Or evaluates every test; any missing field or a MaxLineLenght of zero marks the file
            ' invalid.
            If (.FirmwareData Is Nothing) Or (.FirmwareFileName Is Nothing) Or (.FirmwareVersion Is Nothing) _
                Or (.MinUpdateVersion Is Nothing) Or (.MaxLineLenght = 0) Or (.StartChar Is Nothing) Or (.ValidDeviceIDs Is Nothing) Then
                lblStatus.Text = LNG("$068keine gültige Datei")
                Return False
            End If
        End With

        'check for correct device IDs
        strValidId = RoFw.ValidDeviceIDs
        ' Splits on comma, semicolon and space. Adjacent delimiters produce empty entries, e.g.
        ' "A1;B2, C3" gives "A1", "B2", "" and "C3", and these empty entries never match a device.
        listValidId = New List(Of String)(strValidId.Split(arrdelimiter))
        ' The key is IDChar followed by DeviceType, compared exactly and case-sensitively against
        ' each listed ID.
        If Not listValidId.Contains(Me.Device.MFG.IDChar & Me.Device.MFG.DeviceType) Then
            lblStatus.Text = LNG("$313Firware nicht für diese Gerät")
            Return False
        End If

        'check for minimum firmware version
        If Tools.GetSingleFromString(Me.Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-")(0), 0) < Tools.GetSingleFromString(RoFw.MinUpdateVersion, 100) Then
            lblStatus.Text = LNG("$314Aktuelle Firmware kann nicht updatet werden")
            Return False
        End If

        'everything is OK
        Return True
    End Function
    ''' <summary>
    ''' Checks current Hex-File for validity to perform a firemware-update
    ''' </summary>
    ''' <param name="filePath">Path of the HexUpdate file</param>
    ''' <returns><c>True</c> if file is OK, <c>False</c> otherwise</returns>
    ''' <remarks>Check for: File Name starts with the DeviceName</remarks>
    Private Function checkHexFile(ByVal filePath As String) As Boolean
        Dim fileName = Path.GetFileName(filePath)

        'check only that the Name of the Hex file starts with the DeviceName
        If fileName.StartsWith(Me.Device.MFG.DeviceName.Trim) Then
            Return True
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
            Return False
        End If
    End Function

End Class
