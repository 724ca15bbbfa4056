' Builds menu and link actions for the instrument settings form: writing a new serial number,
' setting the device clock, testing the beeper, switching measuring mode and producing a
' configuration report. The shared Device object carries the instrument's data blocks (MFG, FDA,
' StatusInfo, Properties, Measure, TestData), which Device.Read, Device.Write and
' Device.TestCommand exchange with the instrument, each returning an eCODE checked against
' SUCCESS. INI supplies unit settings, licence data, language text and the user event log.
' GenerateProtocoll writes the report under the first free numbered file name, adds a checksum
' through INI.AddChkSum, marks the file read-only and can log user events. The menu handler and
' CheckMakeProtokoll both call it and may show the result in a viewer, and every handler routes
' exceptions to Event_Logg instead of letting them escape.
Imports System.Drawing.Printing
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading.Thread
Imports System.IO
Imports System.Runtime.Remoting
Imports System.ComponentModel
Imports System.Threading
Imports IxlaVia.AsciiProtocol

Partial Public Class frmHygroLab
    Inherits HW4.MyBaseForm

    ''' <summary>
    ''' Builds a report without writing user events and opens it in a text viewer owned by the main
    ''' form.
    ''' </summary>
    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Dim strFilename As String

        Try
            strFilename = GenerateProtocoll(False)
            ' GenerateProtocoll returns an empty string on failure, and any non-empty name
            ' compares greater than "", so the viewer opens only for a report that was written.
            If strFilename > "" Then
                Dim frmx As New frmShowTextFile(strFilename)
                frmx.Show()
                frmx.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a new serial number, writes it to the device and, only on success, stores it in the
    ''' unit settings and the label.
    ''' </summary>
    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        Dim Antwort As String
        ' Accepts one to eight decimal digits and nothing else, so letters, signs, spaces and nine
        ' or more digits are rejected.
        Dim _ValidSN As New Regex("^[0-9]{1,8}$")

        Try
            Antwort = InputBox(LNG("$230Serienummer eingeben") & vbNewLine & LNG("$231Vorsicht, Garantieverlust"))
            ' An empty answer, which includes cancelling the input box, leaves the device
            ' unchanged.
            If Antwort = "" Then Exit Sub
            If _ValidSN.IsMatch(Antwort) = False Then
                MsgBox(LNG("$232ungültige Serienummer"))
                Exit Sub
            End If
            ' Pads to eight digits and prefixes "00", giving ten characters, e.g. "1234" becomes
            ' "00001234" and then "0000001234". The Substring never truncates, because the regex
            ' already limits input to eight digits.
            Antwort = "00" & Antwort.PadLeft(8, "0"c).Substring(0, 8)
            Device.MFG.SerialNumber = Antwort
            ' WriteMode tells the following Write of the MFG block to store the serial number.
            Device.MFG.WriteMode = IxlaVia.HygroLab.DeviceMFG.eWriteMode.WRITE_SERIALNUMBER
            If Device.Write(Device.MFG, -1) = eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben") & " (" & Antwort & ")")
                INI.StrUnit(INI_Index).sUnitSerialNumber = Antwort
                lblDeviceSerialData.Text = Antwort

                ' After a successful write a SoftwareInit test command is sent, and its result is
                ' not checked.
                Device.TestData.Test = IxlaVia.HygroLab.DeviceTest.eTest.SoftwareInit
                Device.TestCommand(Device.TestData, 0)
            Else
                MsgBox(LNG("$234Kommunikationsfehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the unit text from the device properties rather than from the combo box itself.
    ''' </summary>
    Private Sub cbCalc1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCalc1.SelectedIndexChanged
        lblCalcUnit1.Text = Device.Properties.CalcUnitString1
    End Sub

    ''' <summary>
    ''' Sets the device clock to the PC time and records the old and new times in the FDA block.
    ''' </summary>
    Private Sub llSetTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetTime.LinkClicked
        ' A new DeviceTimeInfo is written as constructed, with no fields set here, before the FDA
        ' block.
        Dim FdaData As New IxlaVia.HygroLab.DeviceTimeInfo
        Try
            ' Does nothing when CheckWriteProtection returns False.
            If CheckWriteProtection() = False Then Exit Sub

            ' The status read supplies the device's current time, stored as Time1 (the time before
            ' the change), while Time2 receives the PC time. Both carry the licence serial number.
            If Device.Read(Device.StatusInfo) = eCODE.SUCCESS Then
                Device.FDA.Time1Date = Device.StatusInfo.DeviceTime
                Device.FDA.Time1ID = INI.StrLiscense.lLiscenseSNR

                Device.FDA.Time2Date = Now
                Device.FDA.Time2ID = INI.StrLiscense.lLiscenseSNR

                If Device.Write(FdaData, -1) = eCODE.SUCCESS Then
                    ' This write runs only if the time write succeeded, and its own result is
                    ' ignored.
                    Device.Write(Device.FDA, -1)

                    ' Re-reads the status after two seconds. TimeDeviation is device time minus PC
                    ' time in whole seconds, e.g. a device at 12:00:05 and a PC at 12:00:02 give
                    ' 3.
                    Global.System.Threading.Thread.Sleep(2000)
                    If Device.Read(Device.StatusInfo) = eCODE.SUCCESS Then
                        TimeDeviation = DateDiff(DateInterval.Second, Now(), Device.StatusInfo.DeviceTime)
                    End If

                    ' Reassigning the data source refreshes the controls bound to the status
                    ' block.
                    StatusInfoBinding.DataSource = Device.StatusInfo

                    ' Logs user event 271 with device name and serial number.
                    INI.WriteUserEvt(Now, 271, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
                End If
            End If
            ' Runs whether or not the reads and writes succeeded, but is skipped when an exception
            ' is thrown.
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroLabC1)
    End Sub
    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim Form As New frmabout()
        Form.ShowDialog()
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Only two modes are used here: checked selects AWQ and unchecked selects AWE.
    ''' </summary>
    Private Sub rbAWQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAWQ.CheckedChanged
        If rbAWQ.Checked Then
            Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWQ
        Else
            Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWE
        End If
    End Sub
    ''' <summary>
    ''' Closes with Cancel only while BindingValid is False. Otherwise the mouse-up leaves the form
    ''' open.
    ''' </summary>
    Private Sub btnCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        If BindingValid = False Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    Private Sub llTestFormula1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestFormula1.LinkClicked
        CheckFormula(TextBox9)
    End Sub

    ''' <summary>
    ''' Sends test command 9 with parameter "1;". Only if that succeeds, it sends "0;" after one
    ''' second and again 50 ms later, without checking those two results.
    ''' </summary>
    Private Sub llTestAwqBeeper_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTestAwqBeeper.LinkClicked
        Try
            Device.TestData.Parameter = "1;"
            Device.TestData.TestNumber = 9
            If Device.TestCommand(Device.TestData, 0) = eCODE.SUCCESS Then
                Device.TestData.Parameter = "0;"
                Global.System.Threading.Thread.Sleep(1000)
                Device.TestCommand(Device.TestData, 0)
                Global.System.Threading.Thread.Sleep(50)
                Device.TestCommand(Device.TestData, 0)
            End If
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Spins with DoEvents until the background worker finishes, so the handlers below are attached
    ''' only after its work is done.
    ''' </summary>
    Private Sub frmHygroLab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        While ThreadWorker.IsBusy
            Application.DoEvents()
        End While

        AddHandlerToControls(Me)

        ' CheckBox6's handler is attached here explicitly, separately from AddHandlerToControls.
        AddHandler CheckBox6.CheckedChanged, AddressOf CheckBox6_CheckedChanged

        ' The adopt button starts disabled on every load.
        btAdopt.Enabled = False
    End Sub

    ''' <summary>
    ''' Refreshes the displayed device time on each timer tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ShowDeviceTime()
    End Sub

    ''' <summary>
    ''' Runs after a new unit is set up. It does nothing unless one of the two protocol flags is
    ''' set. bNewUnitProcoll decides both whether user events are logged and whether the file is
    ''' kept.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim Protokoll As FileInfo
        Dim sPath As String

        Try
            If INI.StrHW4Set.bNewUnitProcollOpen Or INI.StrHW4Set.bNewUnitProcoll Then
                sPath = GenerateProtocoll(INI.StrHW4Set.bNewUnitProcoll)
                If INI.StrHW4Set.bNewUnitProcollOpen Then
                    Dim frmx As New frmShowTextFile(sPath)
                    frmx.Show()
                    frmx.Owner = frmMain.GetMainRef
                End If
                ' A report that should not be kept is deleted after a one-second pause. The
                ' read-only attribute set by GenerateProtocoll is cleared first, because
                ' File.Delete refuses read-only files.
                If INI.StrHW4Set.bNewUnitProcoll = False Then
                    Global.System.Threading.Thread.Sleep(1000)
                    Protokoll = New FileInfo(sPath)
                    If Protokoll.Exists Then Protokoll.Attributes = FileAttributes.Normal
                    File.Delete(sPath)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Writes the configuration report and returns its full path, or "" on any exception. UserEvent
    ''' controls whether creation and checksum are recorded in the user event log.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim strFilename As String = ""
        Dim strHead As String
        Dim sChecksum As String
        Dim i As Integer
        Dim strFile As StreamWriter = Nothing
        Dim strLine As String = "__________________________________________________"
        Dim strExt As String
        Dim strPath As String
        Dim strFN As String
        Dim Protokoll As FileInfo


        Try
            GenerateProtocoll = ""
            ' File names start with the unit's stored serial number plus "_CNF".
            strHead = INI.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"

            ' Only the extension changes. The content is the same plain text for both choices.
            If INI.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                strExt = ".doc"
            Else
                strExt = ".txt"
            End If

            strPath = INI.StrHW4Set.sDefaultPathProtokollFile & "\"

            ' Takes the first index whose file does not exist, e.g. serial 0000001234 gives
            ' "0000001234_CNF_0.txt", and if that exists then "_1", and so on. If every index up
            ' to 99999 is taken, the name for 99999 remains.
            For i = 0 To 99999
                ' Str puts a leading space before non-negative numbers, and Trim removes it.
                strFN = Str(i).Trim
                strFilename = strPath & strHead & "_" & strFN & strExt

                If File.Exists(strFilename) = False Then Exit For
            Next

            ' False overwrites rather than appends. Encoding.Default writes in the system's ANSI
            ' code page.
            strFile = New StreamWriter(strFilename, False, System.Text.Encoding.Default)
            ' Header lines come from the "[form.sys.protocol]" section of the language file, keyed
            ' by six-digit codes.
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            strFile.WriteLine(strLine)
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            strFile.WriteLine(strLine)

            strFile.WriteLine(LNG("$030SystemInfo"))
            strFile.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            strFile.WriteLine(LNG("$041Version") & " : " & Device.Measure.Version)
            strFile.WriteLine(LNG("$048HW Version") & " : " & Device.MFG.HWVersion)
            strFile.WriteLine(LNG("$042Serienummer") & " : " & Device.Measure.Serialnumber)
            strFile.WriteLine(LNG("$049RPC") & " : " & Device.MFG.ProdIDString)
            ' Programming and update IDs are zero-padded to eight digits.
            strFile.WriteLine(LNG("$065Programmierdatum") & " : " & Device.FDA.PropertyDate.ToString & " / " & Format(Device.FDA.PropertyID, "00000000"))
            strFile.WriteLine(LNG("$066Update") & " : " & Device.FDA.UpdateDate.ToString & " / " & Format(Device.FDA.UpdateID, "00000000"))
            strFile.WriteLine(LNG("$044Adresse") & " : " & Device.Address)
            If Device.Properties.Protection = False Then strFile.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            If Device.Properties.Protection = True Then strFile.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))

            strFile.WriteLine(strLine)
            strFile.WriteLine(LNG("$035Einstellungen"))
            strFile.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            strFile.WriteLine(LNG("$154Druck") & " : " & Device.Properties.PressureConst)
            ' Late-bound Name on the selected item: an empty selection here or in the combo boxes
            ' below throws, and the whole report then returns "".
            strFile.WriteLine(LNG("$039Ref") & " : " & cbRefProbe.SelectedItem.Name)

            strFile.WriteLine(strLine)
            strFile.WriteLine(LNG("$031Ländereinstellungen"))
            ' IIf evaluates both branches. It shows "Aw" when AWQ is enabled, otherwise "%"
            ' followed by the humidity unit string.
            strFile.WriteLine(LNG("$135Feuchte") & " : " & IIf(Device.Properties.AWQEnable = True, "Aw", "%" & Device.Properties.UnitHumiString))
            strFile.WriteLine(LNG("$136Temp") & " : " & cmbUnitTemperature.SelectedItem.Name)
            strFile.WriteLine(LNG("$137Druck") & " : " & cmbUnitPressure.SelectedItem.Name)
            strFile.WriteLine(LNG("$138Entalpie") & " : " & cmbUnitEnthalpie.SelectedItem.Name)
            strFile.WriteLine(LNG("$139DichteV") & " : " & cmbUnitConcentration.SelectedItem.Name)
            strFile.WriteLine(LNG("$140DichteG") & " : " & cmbUnitAbsHumi.SelectedItem.Name)
            strFile.WriteLine(LNG("$200Zeit") & " : " & cbTime.SelectedItem.Name)
            strFile.WriteLine(LNG("$201Datum") & " : " & cbDate.SelectedItem.Name)
            strFile.WriteLine(LNG("$202Trenn") & " : " & Device.Properties.DateSeparator)
            strFile.WriteLine()
            ' One section per probe, numbered from 1. A probe count of zero writes no probe
            ' sections.
            For i = 0 To Device.MFG.ProbeCount - 1
                strFile.WriteLine(strLine)
                strFile.WriteLine(LNG("$032Fühler") & " " & Format(i + 1, "0"))
                strFile.WriteLine(LNG("$150Serienr") & " : " & Device.Measure.Probe(i).ProbeSerialnumber)
                strFile.WriteLine(LNG("$151Version") & " : " & Device.Measure.Probe(i).ProbeVersion)

                strFile.WriteLine(LNG("$152Beschreibung") & " : " & Device.Properties.Probes(i).Description)
                ' The calculation enum value is offset by 110 to build a language key, e.g. value
                ' 3 looks up "$113".
                strFile.WriteLine(LNG("$153Berechnung") & " : " & LNG("$" & Format(110 + CInt(Device.Properties.Probes(i).Calculation), "000")))

                ' A disabled alarm prints Off for low, high and hysteresis. Alarm 1 is labelled
                ' humidity, alarm 2 temperature and alarm 3 the calculated value.
                If Device.Properties.Probes(i).Alarm1Enable = False Then
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                Else
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm1Low)
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm1Hi)
                    strFile.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm1Hy)
                End If

                If Device.Properties.Probes(i).Alarm2Enable = False Then
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                Else
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm2Low)
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm2Hi)
                    strFile.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm2Hy)
                End If

                If Device.Properties.Probes(i).Alarm3Enable = False Then
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                Else
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm3Low)
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm3Hi)
                    strFile.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm3Hy)
                End If


                If Device.Properties.Probes(i).FixValue1Enable = False Then strFile.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
                If Device.Properties.Probes(i).FixValue1Enable = True Then strFile.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))
                ' The fixed simulation value is printed whether or not it is enabled.
                strFile.WriteLine(LNG("$143SimulationF") & " : " & Device.Properties.Probes(i).FixValue1)
                If Device.Properties.Probes(i).FixValue2Enable = False Then strFile.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
                If Device.Properties.Probes(i).FixValue2Enable = True Then strFile.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))
                strFile.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.Probes(i).FixValue2)
                If Device.Properties.Probes(i).FixValueIfNoProbe = False Then strFile.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$004Aus"))
                If Device.Properties.Probes(i).FixValueIfNoProbe = True Then strFile.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$005Ein"))


                strFile.WriteLine(LNG("$290Formel"))
                WriteBool(strFile, LNG("$291enable"), Device.Properties.Probes(i).FormulaEnable)
                ' Formula, unit and prefix are listed only when the probe's formula is enabled.
                If Device.Properties.Probes(i).FormulaEnable Then
                    strFile.WriteLine(LNG("$293Formel1") & " : " & Device.Properties.Probes(i).Formula)
                    strFile.WriteLine(LNG("$294Einheit") & " : " & Device.Properties.Probes(i).Unit)
                    strFile.WriteLine(LNG("$295Prefix") & " : " & Device.Properties.Probes(i).Prefix)
                End If

                strFile.WriteLine()
            Next

            strFile.WriteLine(strLine)
            strFile.WriteLine(LNG("$034Display"))
            strFile.WriteLine(LNG("$130Sprache") & " : " & Device.StatusInfo.Language.Trim)
            strFile.WriteLine(LNG("$184Backlight") & " : " & cbBacklight.SelectedItem.Name)
            strFile.WriteLine(LNG("$188Genauig") & " : " & cbAccuracy.SelectedItem.Name)
            strFile.WriteLine(LNG("$185Kontrast") & " : " & Device.Properties.LcdKontrast)
            If Device.Properties.TrendEnable = False Then strFile.WriteLine(LNG("$180Trend") & " : " & LNG("$004Aus"))
            If Device.Properties.TrendEnable = True Then strFile.WriteLine(LNG("$180Trend") & " : " & LNG("$005Ein"))
            If Device.Properties.MenuEnable = False Then strFile.WriteLine(LNG("$181Menu") & " : " & LNG("$004Aus"))
            If Device.Properties.MenuEnable = True Then strFile.WriteLine(LNG("$181Menu") & " : " & LNG("$005Ein"))

            strFile.WriteLine()
            ' The AWQ section appears only for devices whose MFG block reports AwQuick.
            If Device.MFG.AwQuick Then
                strFile.WriteLine(strLine)
                strFile.WriteLine(LNG("$029AWQ"))
                If Device.Properties.AWQEnable = False Then strFile.WriteLine(LNG("$220ShowAWQ") & " : " & LNG("$004Aus"))
                If Device.Properties.AWQEnable = True Then strFile.WriteLine(LNG("$220ShowAWQ") & " : " & LNG("$005Ein"))

                WriteBool(strFile, LNG("$280Beeper"), Device.Properties.AwBeepEnable)
                WriteBool(strFile, LNG("$281SaveResult"), Device.Properties.AwSaveResult)

                ' The AWQ and AWE lines always show opposite states, both taken from the single
                ' AWMode value.
                If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWE Then strFile.WriteLine(LNG("$221AWQ") & " : " & LNG("$004Aus"))
                If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWQ Then strFile.WriteLine(LNG("$221AWQ") & " : " & LNG("$005Ein"))
                strFile.WriteLine(LNG("$222Dwell") & " : " & Device.Properties.DwellTime)
                strFile.WriteLine(LNG("$223") & " : " & Device.Properties.DeltaTQuick)

                If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWQ Then strFile.WriteLine(LNG("$224AWE") & " : " & LNG("$004Aus"))
                If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWE Then strFile.WriteLine(LNG("$224AWE") & " : " & LNG("$005Ein"))

                strFile.WriteLine(LNG("$225") & " : " & Device.Properties.DeltaHAWE)
                strFile.WriteLine(LNG("$223") & " : " & Device.Properties.DeltaTAWE)
                strFile.WriteLine(LNG("$226") & " : " & Device.Properties.DeltaTTrend)

                strFile.WriteLine()
                strFile.WriteLine(LNG("$401Name") & " 1 : " & Device.Properties.Batch1)
                strFile.WriteLine(LNG("$401Name") & " 2 : " & Device.Properties.Batch2)
                strFile.WriteLine(LNG("$401Name") & " 3 : " & Device.Properties.Batch3)
                strFile.WriteLine(LNG("$401Name") & " 4 : " & Device.Properties.Batch4)
            End If

            strFile.WriteLine(strLine)
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            ' Licence ID is padded to two digits and licence serial to eight.
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(INI.StrLiscense.ByLiscenseID, "00") & " " & Format(INI.StrLiscense.lLiscenseSNR, "00000000"))

            ' With user control on, the report names the current year's user event file, formed as
            ' HW4USER_ plus the four-digit year plus ".evt".
            If INI.StrHW4Set.bUserControl Then
                strFile.WriteLine(strLine)
                strFile.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                strFile.WriteLine(INI.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            strFile.WriteLine(strLine)
            strFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' The writer is closed before the checksum so all text is flushed to disk first.
            strFile.Close()

            ' INI.AddChkSum processes the finished file and returns the checksum, which is logged
            ' below.
            sChecksum = INI.AddChkSum(strFilename, False)

            Protokoll = New FileInfo(strFilename)
            ' Making the report read-only is why CheckMakeProtokoll must reset attributes before
            ' deleting it.
            If Protokoll.Exists Then Protokoll.Attributes = FileAttributes.ReadOnly

            ' Event 264 records the file path and event 266 records its checksum.
            If UserEvent Then
                INI.WriteUserEvt(Now, 264, strFilename)
                INI.WriteUserEvt(Now, 266, sChecksum)
            End If

            GenerateProtocoll = strFilename
        Catch ex As Exception
            ' On failure the writer is released so the file is not held open. Any partly written
            ' file stays on disk and "" is returned.
            If strFile IsNot Nothing Then strFile.Dispose()
            GenerateProtocoll = ""
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

End Class
