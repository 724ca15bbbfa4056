' This part of the form sends the edited settings to the connected device and mirrors them into
' the program's unit data. It also loads and saves those settings as files and runs firmware
' updates. The settings object _DeviceProps is shared by the write, open and save paths, and it is
' rebound to the form whenever it is replaced. Any call that changes the device first passes
' CheckWriteProtection. StartWriteData also needs _ChangedFlag to be set. UpdateFirmware checks
' the chosen file with CheckHexFile or CheckRofFile, then flashes it and polls the device until it
' answers again. The nested classes pair a display text with a device enum or Boolean value for
' the selection lists.
Option Strict Off
Option Explicit On
Option Compare Binary

Partial Public Class frmCRP
    Inherits MyBaseForm



    ''' <summary>
    ''' Sends a SetRelays device test whose parameter is the relay number and the state joined by a
    ''' semicolon, so relay 2 with state 1 gives "2;1". Nothing is sent while CheckWriteProtection
    ''' returns False. Exceptions are logged and not rethrown, so the caller cannot tell whether the
    ''' relay switched.
    ''' </summary>
    Private Sub SetRelais(ByVal relais As Integer, ByVal state As Integer)
        If CheckWriteProtection() = True Then
            Try
                Dim Cmd As IxlaVia.CRP.DeviceTest
                Cmd = New IxlaVia.CRP.DeviceTest
                Cmd.Test = IxlaVia.CRP.DeviceTest.eTest.SetRelays
                Cmd.Parameter = String.Format("{0};{1}", relais, state)

                Call _Device.TestCommand(Cmd, 0)
            Catch ex As Exception
                Call Var.Event_Logg(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes _DeviceProps to the device, retrying once. On success it copies the alarm limits into
    ''' StrMyUnitDB(_IniIdx) and clears the changed state. closeAfter closes the form, both when
    ''' nothing was changed and after a successful write.
    ''' </summary>
    Private Sub StartWriteData(ByVal closeAfter As Boolean)
        Dim eCode As IxlaVia.AsciiProtocol.eCODE

        Try
            ' Moves focus off whichever edit control is active, so Windows Forms validation of
            ' that control runs before the settings are read and written.
            btnOK.Focus()

            ' A zero timeout tests the flag without blocking. When it is not set, nothing has been
            ' edited, so no write happens and the form only closes if that was asked for.
            If _ChangedFlag.WaitOne(TimeSpan.Zero) = False Then
                'daten unverändert
                If closeAfter = True Then
                    Me.Close()
                End If
                Exit Sub
            End If

            If CheckWriteProtection() = False Then
                Exit Sub
            End If

            TakeUnboundProperties()

            Me.Cursor = Cursors.WaitCursor
            ' The licence serial number and the current time are stamped into the properties
            ' before each write, so they go to the device together with the settings.
            _DeviceProps.FDA_ID = IniFile.StrLiscense.lLiscenseSNR
            _DeviceProps.FDADate = Now

            eCode = _Device.Write(_DeviceProps)
            ' A failed write is retried once after 500 ms. Only the second result decides between
            ' the success and error branches.
            If eCode <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                System.Threading.Thread.Sleep(500)
                eCode = _Device.Write(_DeviceProps)
            End If

            If eCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, Var.eUserEvt.PropertiesChange, String.Format("{0} {1}", _DeviceMFG.DeviceName, _DeviceMFG.SerialNumber))

                ' Update Configdata in Maindata
                If StrMyUnitDB(_IniIdx).AlarmSettings Is Nothing Then
                    ' The array is created only when missing, so entries from earlier writes are
                    ' kept. ReDim with 6 gives seven slots, 0 to 6. Slot 4 is not filled by this
                    ' method.
                    ReDim StrMyUnitDB(_IniIdx).AlarmSettings(6)
                End If

                ' Slot 0 takes the differential pressure limits. Slot 1 holds humidity,
                ' temperature and the calculated value in its sets 1, 2 and 3. Slots 2 and 3 take
                ' the two analog inputs.
                With StrMyUnitDB(_IniIdx).AlarmSettings(0)
                    .Low1 = _DeviceProps.AlarmDPLow
                    .High1 = _DeviceProps.AlarmDPHi
                    .Hysterese1 = _DeviceProps.AlarmDPHy
                    .Enable1 = _DeviceProps.AlarmDPEnable
                End With
                With StrMyUnitDB(_IniIdx).AlarmSettings(1)
                    .Low1 = _DeviceProps.AlarmHumiLow
                    .High1 = _DeviceProps.AlarmHumiHi
                    .Hysterese1 = _DeviceProps.AlarmHumiHy
                    .Enable1 = _DeviceProps.AlarmHumiEnable

                    .Low2 = _DeviceProps.AlarmTempLow
                    .High2 = _DeviceProps.AlarmTempHi
                    .Hysterese2 = _DeviceProps.AlarmTempHy
                    .Enable2 = _DeviceProps.AlarmTempEnable

                    .Low3 = _DeviceProps.AlarmCalcLow
                    .High3 = _DeviceProps.AlarmCalcHi
                    .Hysterese3 = _DeviceProps.AlarmCalcHy
                    .Enable3 = _DeviceProps.AlarmCalcEnable
                End With
                With StrMyUnitDB(_IniIdx).AlarmSettings(2)
                    .Low1 = _DeviceProps.AlarmAnalogIn1Low
                    .High1 = _DeviceProps.AlarmAnalogIn1Hi
                    .Hysterese1 = _DeviceProps.AlarmAnalogIn1Hy
                    .Enable1 = _DeviceProps.AlarmAnalogIn1Enable
                End With
                With StrMyUnitDB(_IniIdx).AlarmSettings(3)
                    .Low1 = _DeviceProps.AlarmAnalogIn2Low
                    .High1 = _DeviceProps.AlarmAnalogIn2Hi
                    .Hysterese1 = _DeviceProps.AlarmAnalogIn2Hy
                    .Enable1 = _DeviceProps.AlarmAnalogIn2Enable
                End With
                ' Digital inputs are kept in the same limit layout with Low1 = -2 and hysteresis
                ' 0. High1 becomes 0 when AlarmDigitalIn1 is True and -1 when it is False.
                With StrMyUnitDB(_IniIdx).AlarmSettings(5)
                    .Low1 = -2
                    .High1 = CSng(IIf(_DeviceProps.AlarmDigitalIn1, 0, -1))
                    .Hysterese1 = 0
                    .Enable1 = _DeviceProps.AlarmDigitalIn1Enable
                End With
                With StrMyUnitDB(_IniIdx).AlarmSettings(6)
                    .Low1 = -2
                    .High1 = CSng(IIf(_DeviceProps.AlarmDigitalIn2, 0, -1))
                    .Hysterese1 = 0
                    .Enable1 = _DeviceProps.AlarmDigitalIn2Enable
                End With


                ' Unlike AlarmSettings, this array is always reallocated to two entries, so
                ' earlier contents are discarded. Value stores True as 1 and False as 0.
                ReDim StrMyUnitDB(_IniIdx).LogicAlarmSettings(1)
                StrMyUnitDB(_IniIdx).LogicAlarmSettings(0).Enable = _DeviceProps.AlarmDigitalIn1Enable
                StrMyUnitDB(_IniIdx).LogicAlarmSettings(0).Value = CInt(IIf(_DeviceProps.AlarmDigitalIn1, 1, 0))
                StrMyUnitDB(_IniIdx).LogicAlarmSettings(1).Enable = _DeviceProps.AlarmDigitalIn2Enable
                StrMyUnitDB(_IniIdx).LogicAlarmSettings(1).Value = CInt(IIf(_DeviceProps.AlarmDigitalIn2, 1, 0))

                StrUnit(_IniIdx).sUnitsName = _DeviceProps.Description

                CheckMakeProtokoll()

                ' Clearing the flag makes a repeated call without new edits leave at the flag
                ' check. Disabling btAdopt matches that state.
                _ChangedFlag.Reset()
                btAdopt.Enabled = False
                pbStatus.Visible = False
                tslblStatus.Text = LNG(2, "OK")

                If closeAfter = True Then
                    ' The OK result and refeshTreeView are set before Close, so they are already
                    ' in place when the form closes.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    refeshTreeView = True
                    Me.Close()
                End If
            Else
                ' On failure _ChangedFlag stays set and btAdopt keeps its state, so the same
                ' changes can be written again.
                pbStatus.Visible = False
                tslblStatus.Text = LNG(16, "Fehler")
            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex)

        Finally
            ' Finally also runs on the Exit Sub paths inside the Try, so the cursor is reset
            ' however the method ends.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "DateiMenü"

    ''' <summary>
    ''' Loads settings from a file chosen by the user into a new DeviceProperties object. Only when
    ''' LoadFromXML returns True does that object replace _DeviceProps. On any other result the
    ''' current settings are untouched.
    ''' </summary>
    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dim strOpenFileD As OpenFileDialog
        Dim DeviceFromFile As IxlaVia.CRP.DeviceProperties

        Try
            strOpenFileD = New OpenFileDialog
            strOpenFileD.Filter = "*.DAT|*.DAT| *.*|*.*"
            ' An empty DirectoryProperties falls back to the default system file path. The save
            ' and firmware dialogs use the same rule.
            If StrHW4Set.DirectoryProperties = "" Then
                strOpenFileD.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                strOpenFileD.InitialDirectory = StrHW4Set.DirectoryProperties
            End If

            If strOpenFileD.ShowDialog() = DialogResult.OK Then
                DeviceFromFile = New IxlaVia.CRP.DeviceProperties
                If IxlaVia.DeviceBase.LoadFromXML(strOpenFileD.FileName, DeviceFromFile) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    DeviceFromFile.Protection = _DeviceProps.Protection
                    DeviceFromFile.Password = _DeviceProps.Password
                    _DeviceProps = DeviceFromFile
                    ' _DeviceProps now refers to a new object, so the binding source must be
                    ' pointed at it. Otherwise the bound controls would keep editing the old
                    ' instance.
                    DevicePropertiesBindingSource.DataSource = _DeviceProps

                    ' The unbound controls, the sensor ranges and the manually bound properties
                    ' are refreshed from the newly loaded settings.
                    UpdateUnboundDeviceData()
                    UpdateSensorRange()
                    BindManualProperties()

                    tslblStatus.Text = LNG(15, "OK")
                Else
                    tslblStatus.Text = LNG(18, "Fehler in der Datei")
                End If
            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current _DeviceProps to the chosen file with SaveToXML. Errors are only logged,
    ''' and no status text is set on success or failure.
    ''' </summary>
    Private Sub SpeichernUnternToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernUnternToolStripMenuItem.Click
        Dim strSaveFileD As SaveFileDialog

        Try
            strSaveFileD = New SaveFileDialog
            strSaveFileD.Filter = "*.DAT|*.DAT| *.*|*.*"
            If StrHW4Set.DirectoryProperties = "" Then
                strSaveFileD.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                strSaveFileD.InitialDirectory = StrHW4Set.DirectoryProperties
            End If

            If strSaveFileD.ShowDialog() = DialogResult.OK Then
                IxlaVia.DeviceBase.SaveToXML(strSaveFileD.FileName, _DeviceProps)
            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Updates the device firmware from a .hex or .rof file after a write protection check and a
    ''' user confirmation. The file is validated before it is flashed, and afterwards the device is
    ''' polled until it answers. On success the update date and the licence ID are written back to
    ''' the device.
    ''' </summary>
    Private Sub UpdateFirmware()
        Dim strOpenFileD As OpenFileDialog
        Dim filePath As String
        Dim strExtension As String
        Dim bResult As Boolean

        Try
            If CheckWriteProtection() = False Then
                Exit Sub
            End If

            ' Only Yes continues. No, Cancel and closing the box all end the update with nothing
            ' done.
            If MsgBox(LNG(1800, "Warnung"), MsgBoxStyle.YesNoCancel, LNG(1801, "Firmware Update")) = MsgBoxResult.Yes Then
                strOpenFileD = New OpenFileDialog
                strOpenFileD.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"

                If StrHW4Set.DirectoryProperties = "" Then
                    strOpenFileD.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
                Else
                    strOpenFileD.InitialDirectory = StrHW4Set.DirectoryProperties
                End If

                If strOpenFileD.ShowDialog() = DialogResult.OK Then
                    ' The bare file name is used for the extension check and the user event.
                    filePath = System.IO.Path.GetFileName(strOpenFileD.FileName)
                    strExtension = System.IO.Path.GetExtension(filePath)

                    'Detektiert File format ..
                    bResult = False
                    ' The extension is compared in lower case, so ".HEX" and ".hex" are both
                    ' accepted. Any other extension leaves bResult False, and the method ends
                    ' without a status message.
                    If strExtension.ToLower.Equals(".hex") Then
                        bResult = CheckHexFile(strOpenFileD.FileName)
                    ElseIf strExtension.ToLower.Equals(".rof") Then
                        bResult = CheckRofFile(strOpenFileD.FileName)
                    End If


                    If bResult = True Then
                        tslblStatus.Text = LNG(1802, "Updaten..")
                        Me.Cursor = Cursors.WaitCursor
                        ' The form is repainted so the status text and the wait cursor show before
                        ' the blocking firmware transfer.
                        Me.Refresh()

                        bResult = _Device.FirmwareUpdate(strOpenFileD.FileName)

                        ' eCode starts as UNDEFINED, so a failed FirmwareUpdate call falls through
                        ' to the error branch without any read.
                        Dim eCode As IxlaVia.AsciiProtocol.eCODE = IxlaVia.AsciiProtocol.eCODE.UNDEFINED
                        If bResult Then
                            Dim dtWait As DateTime
                            ' After flashing, the device is read repeatedly for up to 20 seconds,
                            ' with a 1 second pause after each failed read. The loop stops at the
                            ' first SUCCESS, and that read also refreshes _DeviceMeasure.Version.
                            dtWait = Date.Now.AddSeconds(20)

                            Do While (Now < dtWait)
                                eCode = _Device.Read(_DeviceMeasure)
                                If eCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                    Exit Do
                                Else
                                    System.Threading.Thread.Sleep(1000)
                                End If
                            Loop
                        End If

                        If eCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                            lblSWVersion.Text = _DeviceMeasure.Version

                            _DeviceFDA.UpdateDate = Now
                            _DeviceFDA.UpdateID = IniFile.StrLiscense.lLiscenseSNR

                            'fehler mit commServerR2 und DFU Update
                            eCode = _Device.Write(_DeviceFDA)
                            ' Same single retry after 500 ms as in StartWriteData. The labels
                            ' below show the values held in _DeviceFDA whatever the result of this
                            ' write.
                            If eCode <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                System.Threading.Thread.Sleep(500)
                                eCode = _Device.Write(_DeviceFDA)
                            End If

                            lblFirmwareUpdateDate.Text = _DeviceFDA.UpdateDate.ToShortDateString & " " & _DeviceFDA.UpdateDate.ToShortTimeString()
                            ' The format pads the ID to eight digits, so 1234 is shown as
                            ' "00001234".
                            lblFirmwareUpdateID.Text = Format(_DeviceFDA.UpdateID, "00000000")

                            Var.INI.WriteUserEvt(Now, Var.eUserEvt.OWUV, _DeviceMFG.DeviceName & " " & _DeviceMFG.SerialNumber & " " & filePath)

                            tslblStatus.Text = LNG(1803, "Update ok")
                        Else
                            tslblStatus.Text = LNG(1804, "Update fehlerhaft")
                            pbStatus.Visible = False
                        End If

                        Me.Cursor = Cursors.Default
                    End If
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a .rof container only if every required field is present and the device ID is
    ''' listed. The device's current firmware version must also be at least the container's minimum
    ''' update version. Each rejection puts its own message in the status bar.
    ''' </summary>
    Private Function CheckRofFile(ByVal filePath As String) As Boolean
        Dim fileName As String
        Dim fwContainer As IxlaVia.FirmwareContainer
        Dim lstSplitted As List(Of String)
        Dim sngFwVersion As Single
        Dim sngFwMinUpdate As Single

        fileName = System.IO.Path.GetFileName(filePath)

        fwContainer = IxlaVia.FirmwareContainer.LoadFromFile(filePath)

        With fwContainer
            'Prüfen, ob das Versionsfile die benötigten Informationen enthält
            If .FirmwareData Is Nothing _
                Or .FirmwareFileName Is Nothing _
                Or .FirmwareVersion Is Nothing _
                Or .MinUpdateVersion Is Nothing _
                Or .MaxLineLenght = 0 _
                Or .StartChar Is Nothing _
                Or .ValidDeviceIDs Is Nothing Then

                tslblStatus.Text = LNG(1805, "keine gültige Datei")
                Return False
            End If
        End With

        'Testen, ob die Firmware für dieses Gerät geeignet ist
        lstSplitted = New List(Of String)(fwContainer.ValidDeviceIDs.Split(",; ".ToCharArray()))
        If lstSplitted.Contains(_DeviceMFG.IDChar & (_DeviceMFG.DeviceType)) = False Then
            tslblStatus.Text = LNG(1806, "Firware nicht für diese Gerät")
            Return False
        End If

        ' Every "V" and "B" is removed from the version text, and the part before the first "-" is
        ' kept. For example, "V1.23-B4" becomes "1.23", which is read as 1.23.
        sngFwVersion = Tools.GetSingleFromString(_DeviceMeasure.Version.Replace("V", "").Replace("B", "").Split("-"c)(0), 0.0F)
        sngFwMinUpdate = Tools.GetSingleFromString(fwContainer.MinUpdateVersion, 100.0F)
        'Überprüfen, ob die momentane Firmware ein Update erlaubt.
        If sngFwVersion < sngFwMinUpdate Then
            'Firmwareversion des Geräts ist zu alt.
            tslblStatus.Text = LNG(1807, "Aktuelle Firmware kann nicht updatet werden")
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' A .hex file passes only when its bare file name starts with the device name, with spaces
    ''' trimmed. The comparison is case-sensitive, and no file content is read.
    ''' </summary>
    Private Function CheckHexFile(ByVal filePath As String) As Boolean
        Dim fileName As String

        fileName = System.IO.Path.GetFileName(filePath)
        If fileName.StartsWith(_DeviceMFG.DeviceName.Trim()) Then
            Return True
        Else
            tslblStatus.Text = LNG(1805, "keine gültige Datei")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Pairs a display text with a temperature unit value. ToString returns the text, so a list
    ''' control that shows items through ToString displays the name while Value carries the enum.
    ''' </summary>
    Private Class TempUnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eTempUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eTempUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with a differential pressure unit value, shown through ToString.
    ''' </summary>
    Private Class DiffPressUnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eDiffPressUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eDiffPressUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with an ambient pressure unit value, shown through ToString.
    ''' </summary>
    Private Class AmbiPressUnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eAmbiPressUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eAmbiPressUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class


    ''' <summary>
    ''' Display text paired with an enthalpy unit value. The selected item's Value holds the
    ''' eEnthalpyUnit.
    ''' </summary>
    Private Class EnthalpyPressUnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eEnthalpyUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eEnthalpyUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with the volume-based concentration unit enum.
    ''' </summary>
    Private Class Concentration1UnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eConcVolUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eConcVolUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with the weight-based concentration unit enum.
    ''' </summary>
    Private Class Concentration2UnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eConcWeightUnit

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eConcWeightUnit)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Class DisplayLine123Select
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eDisplaySel123

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eDisplaySel123)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Selection item for the eDisplaySel4 values.
    ''' </summary>
    Private Class DisplayLine4Select
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eDisplaySel4

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eDisplaySel4)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Selection item for the eDisplaySel5 values.
    ''' </summary>
    Private Class DisplayLine5Select
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eDisplaySel5

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eDisplaySel5)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Pairs a display text with a Boolean, so a True/False setting can be chosen through named
    ''' entries instead of a check box.
    ''' </summary>
    Private Class DigitalValueSelect
        Public Property Name As String
        Public Property Value As Boolean

        Public Sub New(ByVal text As String, ByVal val As Boolean)
            Name = text
            Value = val
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with an analog input type value.
    ''' </summary>
    Private Class AnalogInTypeSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eAnalogIn

        Public Sub New(ByVal text As String, ByVal unit As IxlaVia.CRP.DeviceProperties.eAnalogIn)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Display text paired with the source value that a relay is assigned to.
    ''' </summary>
    Private Class RelaisSourceSelect
        Public Property Name As String
        Public Property Value As IxlaVia.CRP.DeviceProperties.eRelaisSource

        Public Sub New(ByVal text As String, ByVal val As IxlaVia.CRP.DeviceProperties.eRelaisSource)
            Name = text
            Value = val
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Partial Private Class CalculationSourceSelect
    End Class

End Class
