' Writes a configuration protocol for the connected device and runs the form's file-menu actions.
' GenerateProtocoll calls GetUnboundData and then writes one section after another into a new
' numbered text file, reading values from Device.Properties, Device.MFG, Device.SensorQuality and
' several form controls. It then adds a checksum, marks the file read-only and can log user
' events. The menu handlers load and save device properties as XML, run a firmware update and
' write its FDA record back, and open the protocol in a viewer.
' IniFile.StrHW4Set.DirectoryProperties holds the last used folder; the open, save and update
' dialogs all read it, and open and save also set it.
Imports System.IO
Imports System.IO.Ports
Imports IxlaVia


Imports IxlaVia.HygroClip
Imports RoChart


Partial Public Class frmRoPcb
    Inherits MyBaseForm


#Region "Protocol"

    ''' <summary>
    ''' Returns the full path of the new protocol file, or "" when any step throws. UserEvent only
    ''' decides whether the file name and the checksum result are logged as user events.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim sFilename As String = ""
        Dim writer As StreamWriter = Nothing
        Try
            Dim sHeader As String
            Dim sResult As String
            Dim nr As Integer

            Dim sTmp As String
            Dim sTmp3 As String
            Dim sTmp4 As String
            Const cLine As String = "__________________________________________________"

            ' Called before anything is read, because the protocol takes many values straight from
            ' Device.Properties and from form controls.
            GetUnboundData()

            sResult = ""
            ' The file name begins with the serial number shown on the form, e.g. "1234_CNF".
            sHeader = lblDeviceSerialData.Text & "_CNF"
            ' The ".doc" extension is chosen only when the setting is exactly "DOC"; the content
            ' written below is plain text either way.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                sTmp3 = ".doc"
            Else
                sTmp3 = ".txt"
            End If
            sTmp4 = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Finds the first unused number starting at 0: if "X_CNF_0.txt" and "X_CNF_1.txt"
            ' exist, the loop stops at "X_CNF_2.txt". Str gives positive numbers a leading space,
            ' so Trim is needed. If all 100000 names are taken, the loop ends holding the name for
            ' 99999.
            For nr = 0 To 99999
                sTmp = Str(nr).Trim
                sFilename = sTmp4 & sHeader & "_" & sTmp & sTmp3
                If File.Exists(sFilename) = False Then
                    Exit For
                End If
            Next

            ' Append is False, so an existing file of that name is overwritten. Encoding.Default
            ' writes in the system's ANSI code page.
            writer = New StreamWriter(sFilename, False, System.Text.Encoding.Default)

            ' The title and date/time header lines come from the "[form.sys.protocol]" section of
            ' the language file, not from LNG keys.
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            writer.WriteLine(cLine)
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            writer.WriteLine(cLine)

            writer.WriteLine(LNG("$030SystemInfo"))
            writer.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            writer.WriteLine(LNG("$041Version") & " : " & Me.Device.Measure.Version)
            writer.WriteLine(LNG("$042Serienummer") & " : " & Me.Device.Measure.Serialnumber)
            ' The ID is ProdID, a dash and the number of seconds from 1 Jan 2007 to the production
            ' date. A production date one day after that start gives "-86400".
            writer.WriteLine(LNG("$049ID") & " : " & Device.MFG.ProdID & "-" & DateDiff(DateInterval.Second, New Date(2007, 1, 1), Device.MFG.ProdDate))
            writer.WriteLine(LNG("$044Adresse") & " : " & Me.Device.Address)
            ' Protection is a Boolean, so exactly one of these two checks writes a line. The same
            ' paired pattern is used for the other on/off flags below.
            If Device.Properties.Protection = False Then
                writer.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.Protection = True Then
                writer.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
            End If


            writer.WriteLine(cLine)
            writer.WriteLine(LNG("$035Einstellungen"))
            writer.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            ' The humidity unit is written after a literal "%".
            writer.WriteLine(LNG("$135Feuchte") & " : %" & Device.Properties.HumiUnit)
            ' These combo box lines read SelectedItem.Name; a combo with no selection throws here,
            ' and the whole protocol ends in the Catch with "".
            writer.WriteLine(LNG("$136Temp") & " : " & Me.cmbUnitTemperature.SelectedItem.Name)
            writer.WriteLine(LNG("$153Berechnung") & " : " & Me.cbCalc.SelectedItem.Name)

            If Device.Properties.FixValue1Enable = False Then
                writer.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.FixValue1Enable = True Then
                writer.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))
            End If
            ' Fix value 1 is taken from the text box as typed, while fix value 2 below comes from
            ' the bound property.
            writer.WriteLine(LNG("$143SimulationF") & " : " & Me.txtFix1.Text)

            If Device.Properties.FixValue2Enable = False Then
                writer.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.FixValue2Enable = True Then
                writer.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))
            End If
            writer.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.FixValue2)

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Fühler
            writer.WriteLine(cLine)
            writer.WriteLine(LNG("$032Fühler"))
            ' When an alarm is disabled, all three limit lines show the "off" text. Humidity
            ' limits come from the form's text boxes, while temperature and calculated-value
            ' limits come from Device.Properties.
            If Device.Properties.Alarm1Enable = False Then
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Me.txtHumiLow.Text)
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Me.txtHumiHigh.Text)
                writer.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Me.txtHumiHysterese.Text)
            End If
            If Device.Properties.Alarm2Enable = False Then
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm2Low)
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm2Hi)
                writer.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm2Hy)
            End If

            If Device.Properties.Alarm3Enable = False Then
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm3Low)
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm3Hi)
                writer.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm3Hy)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Analog
            If Device.MFG.AnalogOut1 = True Or Device.MFG.AnalogOut2 = True Then
                writer.WriteLine(cLine)
                writer.WriteLine(LNG("$033Analog"))
                ' The output stage line comes from the combo box only when the range label is
                ' hidden and an item is selected. When the label is visible, its text is used
                ' instead. If the label is hidden and nothing is selected, no line is written.
                If lblEndstufeBereich.Visible = False And cbEndstufe.SelectedIndex >= 0 Then
                    writer.WriteLine(LNG("$170Endstufe") & " : " & cbEndstufe.SelectedItem.Name)
                End If
                If lblEndstufeBereich.Visible = True Then
                    writer.WriteLine(LNG("$170Endstufe") & " : " & lblEndstufeBereich.Text)
                End If
                ' Both outputs are listed as soon as either analog output exists.
                writer.WriteLine(LNG("$172Messgrösse1") & " 1 : " & cbOut1.SelectedItem.Name)
                writer.WriteLine(LNG("$173Bereich1") & " 1 : " & Device.Properties.Out1Low & "..." & Device.Properties.Out1Hi)
                writer.WriteLine(LNG("$172Messgrösse2") & " 2 : " & cbOut2.SelectedItem.Name)
                writer.WriteLine(LNG("$173Bereich2") & " 2 : " & Device.Properties.Out2Low & "..." & Device.Properties.Out2Hi)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Display
            If Device.MFG.LCD = True Then
                writer.WriteLine(cLine)
                writer.WriteLine(LNG("$034Display"))
                ' The language line is left out for devices flagged to ignore language.
                If Device.MFG.IgnoreLanguage = False Then
                    writer.WriteLine(LNG("$130Sprache") & " : " & Device.StatusInfo.Language)
                End If

                If Device.Properties.TrendEnable = False Then
                    writer.WriteLine(LNG("$180Trend") & " : " & LNG("$004Aus"))
                End If
                If Device.Properties.TrendEnable = True Then
                    writer.WriteLine(LNG("$180Trend") & " : " & LNG("$005Ein"))
                End If
                If Device.Properties.MenuEnable = False Then
                    writer.WriteLine(LNG("$181Menu") & " : " & LNG("$004Aus"))
                End If
                If Device.Properties.MenuEnable = True Then
                    writer.WriteLine(LNG("$181Menu") & " : " & LNG("$005Ein"))
                End If
                writer.WriteLine(LNG("$182Anzeige") & " : " & Me.cbDisplay.SelectedItem.Name)
                ' DisplayAccuracy 1 prints "off" and 2 prints "on"; any other value writes no
                ' accuracy line.
                If Device.Properties.DisplayAccuracy = 1 Then
                    writer.WriteLine(LNG("$183Genauigkeit") & " : " & LNG("$004Aus"))
                End If
                If Device.Properties.DisplayAccuracy = 2 Then
                    writer.WriteLine(LNG("$183Genauigkeit") & " : " & LNG("$005Ein"))
                End If
                writer.WriteLine(LNG("$184Backlight") & " : " & Me.cbBacklight.SelectedItem.Name)
                writer.WriteLine(LNG("$185Kontrast") & " : " & Device.Properties.DisplayKontrast)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Relais 1
            If Device.MFG.Relais1 = True Then
                writer.WriteLine(cLine)
                writer.WriteLine(LNG("$191Relais1"))
                writer.WriteLine(LNG("$194EinschaltenBei") & " : " & Me.cbRelais1.SelectedItem.Name)
                writer.WriteLine(LNG("$193Beschreibung") & " : " & Device.Properties.Relais1Desc)
                ' The adjustable range is written as low...high from the ADC1 limits, e.g.
                ' "0...100".
                writer.WriteLine(LNG("$196Einstellbereich") & " : " & Device.Properties.ADC1Low & "..." & Device.Properties.ADC1Hi)
                writer.WriteLine(LNG("$198Hysterese") & " : " & Device.Properties.Relais1Hysterese)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Relais 2
            If Device.MFG.Relais2 = True Then
                writer.WriteLine(cLine)
                writer.WriteLine(LNG("$192Relais2"))
                writer.WriteLine(LNG("$194EinschaltenBei") & " : " & Me.cbRelais2.SelectedItem.Name)
                writer.WriteLine(LNG("$193Beschreibung") & " : " & Device.Properties.Relais2Desc)
                ' Relay 2 mirrors relay 1 but uses the ADC2 limits and its own description and
                ' hysteresis.
                writer.WriteLine(LNG("$196Einstellbereich") & " : " & Device.Properties.ADC2Low & "..." & Device.Properties.ADC2Hi)
                writer.WriteLine(LNG("$198Hysterese") & " : " & Device.Properties.Relais2Hysterese)
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' Sensorqualität
            writer.WriteLine(cLine)


            ' DeviceID 14 gets a plausibility block, DeviceID 20 gets nothing, and every other ID
            ' gets the full sensor-quality block. For ID 20 the separator above is followed
            ' directly by the next one.
            If Device.MFG.DeviceID = 14 Then
                writer.WriteLine(LNG("$300Plausibilität"))
                If Device.SensorQuality.EnableSimulation = False Then
                    writer.WriteLine(LNG("$304") & " : " & LNG("$004Aus"))
                Else
                    writer.WriteLine(LNG("$304") & " : " & LNG("$005Ein"))
                    ' Captions and units are taken from label texts on the form, so the protocol
                    ' shows whatever those labels currently display.
                    writer.WriteLine(Me.Label63.Text & " : " & Me.TextBox27.Text & Me.Label30.Text)
                    writer.WriteLine(Me.Label62.Text & " : " & Me.TextBox26.Text)
                End If
            Else
                If Device.MFG.DeviceID <> 20 Then
                    writer.WriteLine(LNG("$036Sensorqualität"))
                    If Device.SensorQuality.Enable = False Then
                        writer.WriteLine(LNG("$200SQ") & " : " & LNG("$004Aus"))
                    End If
                    If Device.SensorQuality.Enable = True Then
                        writer.WriteLine(LNG("$200SQ") & " : " & LNG("$005Ein"))
                    End If
                    writer.WriteLine(LNG("$203Interval") & " : " & Device.SensorQuality.Interval & LNG("$212min"))
                    ' Percentage values are built from the text box text plus the unit label next
                    ' to it on the form.
                    writer.WriteLine(LNG("$206Kompensieren") & " : " & Me.TextBox3.Text & Me.lblSQualityPercentError.Text)
                    writer.WriteLine(LNG("$204Alarm") & " : " & Me.TextBox8.Text & Me.lblSQualityPercentError2.Text)
                    If Device.SensorQuality.EnableSimulation = False Then
                        writer.WriteLine(LNG("$205") & " : " & LNG("$004Aus"))
                    End If
                    If Device.SensorQuality.EnableSimulation = True Then
                        writer.WriteLine(LNG("$205") & " : " & LNG("$005Ein"))
                    End If
                    writer.WriteLine(LNG("$208KoeffizientA") & " : " & Device.SensorQuality.CoefficientA)
                    writer.WriteLine(LNG("$209KoeffizientB") & " : " & Device.SensorQuality.CoefficientB)
                    writer.WriteLine(LNG("$210KoeffizientC") & " : " & Device.SensorQuality.CoefficientC)
                    writer.WriteLine(LNG("$201MinFeuchte") & " : " & Me.TextBox9.Text & Me.lblSQualityPercent.Text)
                    writer.WriteLine(LNG("$202Frequenz") & " : " & Device.SensorQuality.Frequency)
                End If
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            ' User Protkoll
            writer.WriteLine(cLine)
            writer.WriteLine(LNG("$240Userprotokoll"))
            If Device.Properties.MonologEnable = False Then
                writer.WriteLine(LNG("$254Monolog") & " : " & LNG("$004Aus"))
            End If
            If Device.Properties.MonologEnable = True Then
                writer.WriteLine(LNG("$254Monolog") & " : " & LNG("$005Ein"))
            End If
            writer.WriteLine(LNG("$241Modus") & " : " & cbProtMode.SelectedItem.Name)
            ' The query string, the start and stop characters and the data fields are written only
            ' in User or Modbus mode. The separator is written only in User mode.
            If Device.Properties.ProtocolMode = DeviceProperties.eProtocollMode.User Or _
                    Device.Properties.ProtocolMode = DeviceProperties.eProtocollMode.Modbus Then
                writer.WriteLine(LNG("$242Anfragestring") & " : " & Device.Properties.QueryString)
                ' StartChar is stored as a character code and written as the character itself
                ' through Chr.
                writer.WriteLine(LNG("$243Startzeichen") & " : " & Chr(Device.Properties.StartChar))
                ' Codes 10 and 13 are line feed and carriage return. They can't be shown as
                ' characters, so their names from the language file are written instead.
                If Device.Properties.StopChar = 10 Then
                    writer.WriteLine(LNG("$244Stopzeichen") & " : " & LNG("$256LF"))
                ElseIf Device.Properties.StopChar = 13 Then
                    writer.WriteLine(LNG("$244Stopzeichen") & " : " & LNG("$255CR"))
                Else
                    writer.WriteLine(LNG("$244Stopzeichen") & " : " & Chr(Device.Properties.StopChar))
                End If
                If Device.Properties.ProtocolMode = DeviceProperties.eProtocollMode.User Then
                    writer.WriteLine(LNG("$245Separator") & " : " & Chr(Device.Properties.UserDataSeparator))
                End If
                writer.WriteLine(LNG("$246Daten1") & " : " & Me.cbProtData1.SelectedItem.Name)
                writer.WriteLine(LNG("$247Daten2") & " : " & Me.cbProtData2.SelectedItem.Name)
                writer.WriteLine(LNG("$248Daten3") & " : " & Me.cbProtData3.SelectedItem.Name)
            End If


            '''''''''''''''''''''''''''''''''''''''''''''
            ' Generelle Werte
            writer.WriteLine(cLine)
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version)
            ' The licence ID is padded to two digits and the serial to eight: ID 3 with serial
            ' 1234 gives "03 00001234".
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))


            If IniFile.StrHW4Set.bUserControl = True Then
                writer.WriteLine(cLine)
                writer.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' Names the user event file for the current year, formatted as four digits in
                ' "HW4USER_yyyy.evt".
                writer.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(System.DateTime.Now.Year, "0000") & ".evt")
            End If

            writer.WriteLine(cLine)
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' The writer must be closed before the checksum step, so that all text is flushed and
            ' the file is no longer held open.
            writer.Close()

            Dim sN As String
            ' The string returned here is what the second user event logs as the checksum entry.
            sN = Var.INI.AddChkSum(sFilename, False)

            Dim info As New System.IO.FileInfo(sFilename)
            If (info.Exists) Then
                ' Assigning ReadOnly replaces all existing attributes. A later protocol can't
                ' reuse this name anyway, because the number search skips existing files.
                info.Attributes = System.IO.FileAttributes.ReadOnly
            End If

            ' The protocol menu passes False, so only callers passing True leave these two entries
            ' in the user event log.
            If (UserEvent) Then
                Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, sFilename)                       ' Protokoll Datei erstellt\n%s
                Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, sN)                              ' ChkSum erstellt\n%s
            End If

            sResult = sFilename
            Return sResult
        Catch ex As Exception
            ' Any exception gives "" to the caller and is logged. A partly written file stays on
            ' disk, but the writer is closed so it isn't left locked.
            GenerateProtocoll = ""
            If writer IsNot Nothing Then writer.Close()
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

#End Region

#Region "Tsm Event"

    ''' <summary>
    ''' Loads device properties from an XML file chosen by the user and rebinds the form to the
    ''' loaded values. Protection and password are kept from before the load.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpen.Click

        Dim openFileDialog1 As New OpenFileDialog()
        Try
            Dim allFilt As String = LNG("$070Konfig") + " (*.DAT)|*.DAT|" + LNG("$071Alles") + " (*.*)|*.*"

            openFileDialog1.Title = LNG("$072Datei öffnen")
            openFileDialog1.Filter = allFilt

            ' With no remembered folder, the dialog starts in the default SYS path.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                openFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                openFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim devProps As IxlaVia.HygroClip.DeviceProperties = Me.Device.Properties
                If DeviceBase.LoadFromXML(openFileDialog1.FileName, Me.Device.Properties) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Me.Device.Properties.Protection = devProps.Protection
                    Me.Device.Properties.Password = devProps.Password
                    lblStatus.Text = LNG("$002OK")

                    ' The folder of the chosen file is remembered for later open, save and update
                    ' dialogs.
                    IniFile.StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(openFileDialog1.FileName)

                    ' Sensor-quality data replaces the device's object only when the file contains
                    ' it; otherwise the previous settings stay.
                    If Not Me.Device.Properties.SensorQuality Is Nothing Then
                        Me.Device.SensorQuality = Me.Device.Properties.SensorQuality
                    End If
                    ' Both bindings are given their data sources again so the controls show the
                    ' loaded objects. ApplyHumiValues runs after that, once the properties are in
                    ' place.
                    Me.PropertiesBinding.DataSource = Me.Device.Properties
                    Me.SensorQualityBinding.DataSource = Me.Device.SensorQuality

                    ApplyHumiValues()
                Else
                    ' A load that returns False leaves the status text showing the file error and
                    ' changes no bindings.
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current device properties, including sensor quality, to an XML file chosen by the
    ''' user.
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click

        Dim ff As New SaveFileDialog()
        Try
            ' Focus moves to Cancel and pending messages are processed before saving, so the
            ' control being edited can finish its edit first.
            btnCancel.Focus()
            Application.DoEvents()
            Dim allFilt As String = LNG("$070Konfig") + " (*.DAT)|*.DAT|" + LNG("$071Alles") + " (*.*)|*.*"

            ff.Title = LNG("$073Datei speichern")
            ff.Filter = allFilt

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                ff.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                ff.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If ff.ShowDialog = Windows.Forms.DialogResult.OK Then
                IniFile.StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(ff.FileName)
                ' Sensor quality lives apart from Properties on the device. It is copied in here
                ' so the saved file carries it, and Open takes it back out.
                Me.Device.Properties.SensorQuality = Me.Device.SensorQuality
                DeviceBase.SaveToXML(ff.FileName, Me.Device.Properties)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sends a firmware file to the device after a write-protection check and a yes/no warning. On
    ''' success it stores the update date and licence serial in the device's FDA record.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Dim ff As New OpenFileDialog()
        Try
            If Not CheckWriteProtection() Then
                Exit Sub
            End If
            If _
                MsgBox(LNG("$066Während des Firmware Update darf das Gerät nicht ausgeschaltet werden! Weiterfahren?"), _
                    MsgBoxStyle.YesNo, LNG("$067Firmware Update")) = MsgBoxResult.Yes Then
                ff.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    ff.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    ff.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
                If ff.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim sFilename As String = Path.GetFileName(ff.FileName)
                    Dim ext As String
                    ext = Path.GetExtension(sFilename)
                    Dim bOK As Boolean = False

                    ' The extension is compared without regard to case. Any extension other than
                    ' .hex or .rof leaves bOK False, and nothing more happens.
                    If ext.ToLower.Equals(".hex") Then
                        bOK = checkHexFile(ff.FileName)
                    ElseIf ext.ToLower.Equals(".rof") Then
                        bOK = checkRofFile(ff.FileName)
                    End If
                    If bOK Then
                        lblStatus.Text = LNG("$059Erase..")
                        Me.Cursor = Cursors.WaitCursor
                        Me.Refresh()
                        ' After a successful update the code waits 2 s before writing the FDA
                        ' record. If that write fails, it waits 1 s and tries once more, and the
                        ' result of that retry isn't checked.
                        If Device.FirmwareUpdate(ff.FileName) Then
                            Threading.Thread.Sleep(2000)

                            Device.FDAInfo.UpdateDate = Now
                            Device.FDAInfo.UpdateID = IniFile.StrLiscense.lLiscenseSNR
                            If Device.Write(Device.FDAInfo) <> AsciiProtocol.eCODE.SUCCESS Then
                                Threading.Thread.Sleep(1000)
                                Device.Write(Device.FDAInfo)
                            End If

                            ' The labels show the values stored in memory, whether or not the
                            ' device accepted the write.
                            Me.lblFWUpdDate.Text = Device.FDAInfo.UpdateDate.ToShortDateString & " " & Device.FDAInfo.UpdateDate.ToShortTimeString
                            Me.lblFWUpdID.Text = Format(Me.Device.FDAInfo.UpdateID, "00000000")

                            ' The measurement block is read again to show the firmware version now
                            ' reported by the device.
                            If _
                                Device.Read(Device.Measure) = _
                                IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                Me.lblDeviceVersionData.Text = Device.Measure.Version
                            End If

                            lblStatus.Text = LNG("$060Update beendet")

                            ' The user event records the device name, its serial number and the
                            ' firmware file name without its folder.
                            Var.INI.WriteUserEvt(Now, Var.eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName + " " + Device.MFG.SerialNumber + " " + sFilename)                       ' FW Update
                        Else
                            lblStatus.Text = LNG("$061Error")
                            ' On failure the progress bar is hidden and the status shows the error
                            ' text.
                            Me.pbProgress.Visible = False
                        End If
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            ' The cursor is reset here too, so an exception during the update doesn't leave the
            ' wait cursor showing.
            Me.Cursor = Cursors.Default
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a protocol without logging user events and shows it in a text viewer whose owner is
    ''' the main form.
    ''' </summary>
    Private Sub tsmProtokoll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmProtokoll.Click

        Try
            Dim s As String = GenerateProtocoll(False)
            ' For strings, > "" is True for any non-empty path, so the viewer opens only when the
            ' protocol was written.
            If s > "" Then
                Dim frm As New frmShowTextFile(s)
                frm.Show()
                frm.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

  
End Class
