' Handles the file and device actions of this form: loading a language file or firmware onto the
' connected device, loading and saving the device properties as XML, switching the device's write
' protection, and writing a text protocol of the current settings. Every action that writes
' straight to the device first calls CheckWriteProtection, which uses the form's PasswordEntered
' flag so that a correct password is asked for once and then accepted for later actions. Switching
' protection only changes Device.Properties in memory, sets DataIsChanged and enables btAdopt. The
' open, save and firmware dialogs share IniFile.StrHW4Set.DirectoryProperties as their start
' folder. GenerateProtocoll builds the protocol file; the menu item and CheckMakeProtokoll both
' use it, and CheckMakeProtokoll deletes the file again when the settings say not to keep it.
Option Explicit On

Imports System
Imports IxlaVia
Imports System.ComponentModel
Imports System.IO
Imports System.Threading.Thread
Imports ZedGraph
Partial Public Class frmHL20
    Inherits MyBaseForm

#Region "declarations"

#End Region

    ''' <summary>
    ''' read file open the dialog language box
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked1(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim OpenFileDialog As New OpenFileDialog
        Try
            ' Stops before any dialog is shown when the device is protected and no correct
            ' password is given; in the wrong-password case CheckWriteProtection has already set
            ' the status text.
            If CheckWriteProtection() = False Then Exit Sub

            Dim _strFilter As String = LNG("$070Konfig") + " (*.LNG)|*.LNG|" + LNG("$071Alles") + " (*.*)|*.*"
            OpenFileDialog.Title = LNG("$072Datei öffnen")
            OpenFileDialog.Filter = _strFilter
            ' The start folder is the application's language\Unit folder if it exists, else the
            ' remembered DirectoryProperties, or sDefaultPathSYSFile when that is empty. Unlike
            ' the other dialogs, this one does not store the chosen folder back.
            If Directory.Exists(Var.AppDirectory & "\language\Unit") Then
                OpenFileDialog.InitialDirectory = Var.AppDirectory & "\language\Unit"
            Else
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
            End If
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Two stages share one error text: the file must load into Device.Language, then
                ' Device.Write must return SUCCESS. Only then is the user event logged with device
                ' name, serial number and file path. Cancelling the dialog leaves lblStatus
                ' unchanged.
                If DeviceBase.LoadFromXML(OpenFileDialog.FileName, Device.Language) Then
                    If Device.Write(Device.Language) = AsciiProtocol.eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$002OK")
                        Var.INI.WriteUserEvt(Now, eEvtID.evt_LanguageWritten, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & OpenFileDialog.FileName)
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        Catch ex As Exception
            ' Exceptions are only logged; the status label keeps whatever it showed before.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' check if write protection is set and ask for password
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        ' Returns True when the device is unprotected or PasswordEntered is already set. Empty
        ' input, a wrong password or an exception fall through with the function's default value
        ' False.
        Dim InputPwd As String
        Try
            ' Both operands of And are evaluated. The prompt appears only while no password has
            ' been accepted yet and protection is on.
            If PasswordEntered = False And Device.Properties.Protection Then

                ' The input is trimmed, so a cancelled box or blanks give an empty string; that
                ' skips both branches, leaves the status text as it was and returns False.
                InputPwd = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If InputPwd > "" Then
                    If InputPwd = Device.Properties.Password Then
                        ' Setting the flag makes every later call in this form return True without
                        ' asking again.
                        PasswordEntered = True
                        CheckWriteProtection = True
                        ' success
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                Return True ' not protected
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' change write protection and save password when user wants to protect the device
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Dim InputPwd As String
        Try
            ' Neither branch writes to the device. Each one changes Device.Properties, updates
            ' lblProtectionData, sets DataIsChanged and enables btAdopt only if the user has the
            ' WriteToDevice right.
            If Not Device.Properties.Protection Then
                ' turn on protection
                InputPwd = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                ' Empty input cancels turning protection on. Any other trimmed text becomes the
                ' new password.
                If InputPwd > "" Then
                    Device.Properties.Password = InputPwd
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    PasswordEntered = True   ' no check required when user deactivats directly 
                    DataIsChanged = True
                    btAdopt.Enabled = Var.meRight(eUserRights.WriteToDevice)  ' enable button to safe password
                End If
            Else
                ' turn off protection
                InputPwd = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If InputPwd > "" Then
                    ' Unlocking accepts the stored password, or the literal "!resume!" while
                    ' Device.StatusInfo.PowerupTime is below 60. For example, PowerupTime 45 with
                    ' "!resume!" unlocks; at 60 only the password works. PasswordEntered is not
                    ' changed here.
                    If InputPwd = Device.Properties.Password Or (Device.StatusInfo.PowerupTime < 60 And InputPwd = "!resume!") Then  'unter 60 Sekunden kein Passwort erforderlich
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = Var.meRight(eUserRights.WriteToDevice)  ' enable button to safe password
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
    ''' check if user want a protocoll
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim FilePath As String
        Try
            ' Runs when either setting is on. bNewUnitProcollOpen shows the file. bNewUnitProcoll
            ' keeps it and, passed on as UserEvent, also logs the print and checksum events. With
            ' only the open flag set, the file is shown and then deleted.
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                FilePath = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim NewShowTextFile As New frmShowTextFile(FilePath)
                    NewShowTextFile.Show()
                    ' The owner is set after Show, which ties the viewer window to the main form.
                    NewShowTextFile.Owner = frmMain.GetMainRef()
                End If
                ' # if user protocoll is not checked delete the file after calculation#
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    ' Waits one second after the viewer may have been opened before the file is
                    ' removed.
                    Sleep(1000)
                    Dim nfo As New System.IO.FileInfo(FilePath)
                    ' GenerateProtocoll marks the file read-only, so the attribute is reset to
                    ' Normal first; File.Delete throws on a read-only file. If generation failed
                    ' and returned "", FileInfo throws and the Catch logs it.
                    If nfo.Exists Then nfo.Attributes = FileAttributes.Normal
                    File.Delete(FilePath)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' generate protokoll file
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        ' Builds the protocol file in this order: a free name, then the sections, then closing the
        ' writer, then the checksum, the read-only attribute and the optional user events. Returns
        ' the full path, or "" after any exception.
        Dim Result As String
        Dim Filename As String = ""
        Dim Index As Integer
        Dim SW As StreamWriter

        Dim Empty As String = "__________________________________________________"
        Dim Extension As String
        Dim Prefix As String
        Dim NameNew As String
        Try
            GetUnboundData()
            Result = ""
            ' SNR and Extension
            Prefix = lblDeviceSerialData.Text & "_CNF"
            ' file extension after SNR
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                Extension = ".doc"
            Else
                Extension = ".txt"
            End If
            ' location and counter
            Dim _strPath As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            Index = 0
            ' Tries suffixes _0, _1, _2 and so on, stopping at the first name with no existing
            ' file. If _0 and _1 exist, the result ends in _2. The loop gives up after _99999.
            Do
                ' Str puts a leading space before non-negative numbers, and Trim removes it:
                ' Str(7) is " 7", which becomes "7".
                NameNew = Str(Index).Trim
                Filename = _strPath & Prefix & "_" & NameNew & Extension
                If (Not IO.File.Exists(Filename)) Then
                    Exit Do
                Else
                    Index = Index + 1 ' change file name
                End If
                ' no more file names available ?
            Loop While Index <= 99999

            ' Append is False, so the file is created or overwritten. The text is written in the
            ' system's default ANSI code page.
            SW = New IO.StreamWriter(Filename, False, System.Text.Encoding.Default)
            '###########################################################################################
            ' standard header 
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            SW.WriteLine(Empty)
            ' only one empty line
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' Date and time are appended using the named formats "Long date" and "Long time" of
            ' the current culture.
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now(), "Long date"))
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now(), "Long time"))
            SW.WriteLine(Empty)
            '###########################################################################################
            SW.WriteLine(LNG("$030SystemInfo"))
            SW.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            SW.WriteLine(LNG("$041Version") & " : " & Device.Measure.Version)
            SW.WriteLine(LNG("$042Serienummer") & " : " & Device.Measure.Serialnumber)
            ' The ID is ProdID, a dash, and the whole seconds from the fixed date literal to
            ' ProdDate. A ProdDate exactly one day after that literal gives "-86400".
            SW.WriteLine(LNG("$049ID") & " : " & Device.MFG.ProdID & "-" & DateDiff(DateInterval.Second, #1/1/2007#, Device.MFG.ProdDate))
            ' Exactly one of these two lines is written, depending on Protection.
            If Not Device.Properties.Protection Then SW.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            If Device.Properties.Protection Then SW.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
            '###########################################################################################
            SW.WriteLine(Empty)
            SW.WriteLine(LNG("$035Einstellungen"))
            SW.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            SW.WriteLine(LNG("$135Feuchte") & " : %" & Device.Properties.HumiUnit)
            ' The combo boxes must have a selection. A Nothing SelectedItem throws, and the Catch
            ' then returns "".
            SW.WriteLine(LNG("$136Temp") & " : " & cmbUnitTemperature.SelectedItem.Name)
            SW.WriteLine(LNG("$153Berechnung") & " : " & cbCalc.SelectedItem.Name)

            ' The enable state and the fixed value each get their own line. The value is written
            ' even when simulation is off.
            If Device.Properties.FixValue1Enable = False Then
                SW.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.FixValue1Enable = True Then
                SW.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))
            End If

            SW.WriteLine(LNG("$143SimulationF") & " : " & Device.Properties.FixValue1)
            If Device.Properties.FixValue2Enable = False Then
                SW.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.FixValue2Enable = True Then
                SW.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))
            End If

            SW.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.FixValue2)

            '###########################################################################################
            SW.WriteLine(Empty)
            SW.WriteLine(LNG("$032Fühler"))
            ' Each alarm channel (humidity, temperature, calculated) writes three lines for low,
            ' high and hysteresis. These show the stored values when the channel is enabled and
            ' the Off text otherwise.
            If Device.Properties.Alarm1Enable = False Then
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm1Low)
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm1Hi)
                SW.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm1Hy)
            End If
            If Device.Properties.Alarm2Enable = False Then
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm2Low)
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm2Hi)
                SW.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm2Hy)
            End If
            If Device.Properties.Alarm3Enable = False Then
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm3Low)
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm3Hi)
                SW.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm3Hy)
            End If
            '###########################################################################################
            If Device.MFG.LCD Then
                SW.WriteLine(Empty)
                SW.WriteLine(LNG("$034Display"))
                SW.WriteLine(LNG("$182Anzeige") & " : " & cbDisplay.SelectedItem.Name)
                If Device.Properties.DisplayAccuracy = 1 Then SW.WriteLine(LNG("$183Genauigkeit") & " : " & LNG("$004Aus"))
                If Device.Properties.DisplayAccuracy = 2 Then SW.WriteLine(LNG("$183Genauigkeit") & " : " & LNG("$005Ein"))
                SW.WriteLine(LNG("$184Backlight") & " : " & cbBacklight.SelectedItem.Name)
                SW.WriteLine(LNG("$189Timeout") & " : " & cbLCDTimeout.SelectedItem.Name)
                SW.WriteLine(LNG("$185Kontrast") & " : " & Device.Properties.DisplayKontrast)
            End If
            '###########################################################################################
            SW.WriteLine(Empty)
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            ' The licence ID is padded to two digits and the licence serial to eight: 5 becomes
            ' "05" and 1234 becomes "00001234".
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            '### 21CFR ####################################################################################
            If IniFile.StrHW4Set.bUserControl Then
                SW.WriteLine(Empty)
                SW.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                SW.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now().Year, "0000") & ".evt")
            End If
            SW.WriteLine(Empty)
            SW.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' The writer must be closed before AddChkSum reads the file and before the attribute
            ' is set.
            SW.Close()
            Dim NewHash As String = INI.AddChkSum(Filename, False)
            '###########################################################################################
            Dim nfo As New System.IO.FileInfo(Filename)
            ' The file is made read-only only after its checksum has been taken, so its content
            ' matches the logged hash.
            If nfo.Exists Then nfo.Attributes = IO.FileAttributes.ReadOnly
            ' #### log on USER Func ########################################################
            If UserEvent Then
                INI.WriteUserEvt(Now(), eEvtID.evt_UserProtokollPrinted, Filename)
                INI.WriteUserEvt(Now(), eEvtID.evt_1056ProtokollCheckSum, NewHash)
            End If
            Result = Filename
        Catch ex As Exception
            ' On failure the writer is closed if it was opened. Any partly written file stays on
            ' disk, and "" is returned.
            If SW IsNot Nothing Then SW.Close()
            Result = ""
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' open dialog and loading properties from a xml-file
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim OpenFileDialog As New OpenFileDialog
        Try
            ' get file name
            Dim _strFilter As String = LNG("$070Konfig") + " (*.DAT)|*.DAT|" + LNG("$071Alles") + " (*.*)|*.*"
            OpenFileDialog.Title = LNG("$072Datei öffnen")
            OpenFileDialog.Filter = _strFilter

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The current properties are held before loading so that their Protection and
                ' Password can be written back afterwards.
                Dim devProps As IxlaVia.HL20.HL20Properties = Device.Properties
                If DeviceBase.LoadFromXML(OpenFileDialog.FileName, Device.Properties) Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password
                    lblStatus.Text = LNG("$002OK")
                    ' Remembers the folder of the chosen file as the start folder for later dialogs.
                    IniFile.StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(OpenFileDialog.FileName)
                    ' SensorQuality is replaced only when the file carried one; otherwise the
                    ' device keeps its current value.
                    If Device.Properties.SensorQuality IsNot Nothing Then
                        Device.SensorQuality = Device.Properties.SensorQuality
                    End If
                    ' Both binding sources are pointed at the device objects again so that the
                    ' form's controls show the loaded values.
                    PropertiesBinding.DataSource = Device.Properties
                    SensorQualityBinding.DataSource = Device.SensorQuality
                Else
                    ' On a load error the start folder is not remembered.
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' save setup and data to an xml-file
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim SaveFileDialog As New SaveFileDialog
        Try
            ' Moving focus off the current editor and letting pending messages run lets a bound
            ' control push its edited value before the properties are saved.
            btnCancel.Focus()
            Application.DoEvents()
            Dim _strFilter As String = LNG("$070Konfig") + " (*.DAT)|*.DAT|" + LNG("$071Alles") + " (*.*)|*.*"
            SaveFileDialog.Title = LNG("$073Datei speichern")
            SaveFileDialog.Filter = _strFilter

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                SaveFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                SaveFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The folder is remembered as soon as a name is chosen, before the save itself
                ' runs.
                IniFile.StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(SaveFileDialog.FileName)
                ' Copies SensorQuality into the properties so it is saved with them; tsmOpen_Click
                ' restores it from the same place.
                Device.Properties.SensorQuality = Device.SensorQuality
                DeviceBase.SaveToXML(SaveFileDialog.FileName, Device.Properties)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' just close this dialog
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click

        Close()
    End Sub

    ''' <summary>
    ''' perform firmware update
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim OpenFileDialog As New OpenFileDialog
        Try
            ' The write protection is checked before the confirmation box, so a refused password
            ' ends the action without asking anything else.
            If CheckWriteProtection() = False Then Exit Sub
            If MsgBox(LNG("$066Während des Firmware Update darf das Gerät nicht ausgeschaltet werden! Weiterfahren?"), MsgBoxStyle.YesNo, LNG("$067Firmware Update")) = MsgBoxResult.Yes Then

                OpenFileDialog.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"

                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    OpenFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If

                If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim FileName As String = Path.GetFileName(OpenFileDialog.FileName)
                    Dim Extension As String = Path.GetExtension(FileName)
                    Dim FileNok As Boolean = False

                    ' The extension is compared in lower case, so ".HEX" also matches. Any other
                    ' extension leaves FileNok False, and nothing more happens.
                    If Extension.ToLower.Equals(".hex") Then
                        FileNok = checkHexFile(OpenFileDialog.FileName)
                    ElseIf Extension.ToLower.Equals(".rof") Then
                        FileNok = checkRofFile(OpenFileDialog.FileName)
                    End If

                    ' FileNok True means the file passed its check, and the update goes ahead.
                    If FileNok Then
                        lblStatus.Text = LNG("$059Erase..")
                        Cursor = Windows.Forms.Cursors.WaitCursor
                        ' Refresh repaints the form so the status text and wait cursor show before
                        ' the blocking update call.
                        Refresh()
                        If Device.FirmwareUpdate(OpenFileDialog.FileName) Then

                            ' After a successful flash, the code waits two seconds, then stamps
                            ' FDAInfo with the current time and the licence serial, and writes it
                            ' to the device.
                            Sleep(2000)
                            Device.FDAInfo.UpdateDate = Now()
                            Device.FDAInfo.UpdateID = StrLiscense.lLiscenseSNR
                            ' One retry after a further second. If it fails too, the labels are left
                            ' as they are and the status shows the error; the flash is still logged.
                            If Device.Write(Device.FDAInfo) <> AsciiProtocol.eCODE.SUCCESS Then
                                Sleep(1000)
                                If Device.Write(Device.FDAInfo) <> AsciiProtocol.eCODE.SUCCESS Then
                                    lblStatus.Text = LNG("$061Error")
                                    INI.WriteUserEvt(Now(), eEvtID.evt_FirmwareUpdate, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & FileName)
                                    Cursor = Windows.Forms.Cursors.Default
                                    Exit Sub
                                End If
                            End If
                            ' The labels are updated only after FDAInfo was written: the date and
                            ' time in short formats, and the ID padded to eight digits.
                            lblFWUpdDate.Text = Device.FDAInfo.UpdateDate.ToShortDateString & " " & Device.FDAInfo.UpdateDate.ToShortTimeString
                            lblFWUpdID.Text = Format(Device.FDAInfo.UpdateID, "00000000")

                            ' The firmware version is read back from the device. If the read
                            ' fails, the label keeps the old version but the update still counts
                            ' as finished.
                            If Device.Read(Device.Measure) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                lblDeviceVersionData.Text = Device.Measure.Version
                            End If
                            lblStatus.Text = LNG("$060Update beendet")
                            INI.WriteUserEvt(Now(), eEvtID.evt_FirmwareUpdate, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & FileName)
                        Else
                            ' A failed flash hides the progress bar and logs no user event.
                            lblStatus.Text = LNG("$061Error")
                            pbProgress.Visible = False
                        End If

                        Cursor = Windows.Forms.Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            ' The cursor is also reset here, so an exception does not leave the wait cursor
            ' showing.
            Cursor = Windows.Forms.Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the protocol with UserEvent False, so no user events are logged, and the file is
    ''' kept. It is shown only when a path came back; "" means generation failed.
    ''' </summary>
    Private Sub tsmProtokoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProtokoll.Click
        Try
            Dim strFilePath As String = GenerateProtocoll(False)
            If strFilePath > "" Then
                Dim NewShowTextFile As New frmShowTextFile(strFilePath)
                NewShowTextFile.Show()
                NewShowTextFile.Owner = frmMain.GetMainRef()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
