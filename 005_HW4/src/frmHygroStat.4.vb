' Form logic for a hygrostat unit's settings dialog. On load it fills DeviceData from the
' connected unit (realtime mode, with retry) or from a saved data file, and the tree view selects
' which settings panel is visible. On OK in realtime mode, WriteProperties claims the shared
' ComportIsUsed flag, GetProperties copies the controls into DeviceData, Cmd.WriteHygroStat sends
' it, and the alarm limits are mirrored into StrMyUnitDB. After a successful write,
' makeSysProtokoll may write a numbered, read-only protocol file of the shown settings.
' DeviceData, ComportIsUsed and the IniFile unit table are the state these steps share.
Imports System.Data.SqlClient
Imports System.IO
Imports System.ComponentModel
Imports C1.Win.C1Chart

Imports HW4.Protocol
Imports HW4.Command


Partial Public Class frmHygroStat
    Inherits MyBaseForm


    ''' <summary>
    ''' Copies the control values into DeviceData, which WriteProperties then sends to the unit.
    ''' Combo indexes become byte codes and text boxes are parsed with CSng. Any parse failure, such
    ''' as empty or non-numeric text, is logged and rethrown to the caller.
    ''' </summary>
    Private Sub GetProperties()


        Try
            ' Unit
            DeviceData.UserText = txbUsertext.Text
            ' In OPC mode, if any OPC alert, info or measure option is on for this unit, the
            ' user-text box is disabled. Its text was already copied above, so the current value
            ' is still sent.
            If (IniFile.StrHW4Set.bOpcMode = True) Then
                If ((IniFile.StrUnit(INI_Index).bOpcAlert = True) Or (IniFile.StrUnit(INI_Index).bOpcInfo = True) Or (IniFile.StrUnit(INI_Index).bOpcMeasure = True)) Then
                    txbUsertext.Enabled = False
                End If
            End If
            ' Each unit code is the combo index plus a fixed base, so the codes for different
            ' quantities don't overlap. For example, temperature index 1 gives 3 + 1 = 4, and
            ' concentration index 0 gives 10. With no selection (index -1), humidity becomes 0.
            DeviceData.Unit.H = CByte(1 + cmbUnitHumidity.SelectedIndex)
            DeviceData.Unit.T = CByte(3 + cmbUnitTemperature.SelectedIndex)
            DeviceData.Unit.Preas = CByte(5 + cmbUnitPressure.SelectedIndex)
            DeviceData.Unit.Enth = CByte(8 + cmbUnitEnthalpie.SelectedIndex)
            DeviceData.Unit.DpG = CByte(12 + cmbUnitAbsHumi.SelectedIndex)
            DeviceData.Unit.DpV = CByte(10 + cmbUnitConcentration.SelectedIndex)
            DeviceData.Unit.HSigns = txtHumiUnit.Text

            ' Interfaces
            If (cbBaudrate.SelectedIndex = 0) Then
                ' Only two baud codes are produced: index 0 gives 4, and any other index,
                ' including -1 for no selection, gives 6.
                DeviceData.Uart.Baud = 4
            Else
                DeviceData.Uart.Baud = 6
            End If

            ' Data bits, parity and stop bits are fixed values here and are not read from any
            ' control.
            DeviceData.Uart.Bit = 1
            DeviceData.Uart.Parity = 0
            DeviceData.Uart.StopBit = 1

            ' Auto Relais
            DeviceData.Val1 = CSng(TxtBx1.Text)
            ' Channel 1 uses TxtBx1 (value), TxtBx2 (low hysteresis) and TxtBx3 (high hysteresis).
            ' Channel 2 uses TxtBx6, TxtBx5 and TxtBx4. makeSysProtokoll lists the boxes with this
            ' same pairing.
            DeviceData.Val2 = CSng(TxtBx6.Text)
            DeviceData.Hys1L = CSng(TxtBx2.Text)
            DeviceData.Hys2L = CSng(TxtBx5.Text)
            DeviceData.Hys1H = CSng(TxtBx3.Text)
            DeviceData.Hys2H = CSng(TxtBx4.Text)
            DeviceData.Out1 = CByte(Me.CmbBx2.SelectedIndex)
            DeviceData.Out2 = CByte(Me.CmbBx3.SelectedIndex)

            ' Manual Relais
            DeviceData.Relais1 = CByte(Me.CmbBx1.SelectedIndex)
            DeviceData.Relais2 = CByte(Me.CmbBx4.SelectedIndex)

            ' Acive Time
            DeviceData.ActTime.OnOff = CByte(Me.ChckBx1.CheckState)
            ' OnTime counts 5-second steps since midnight on 1/1/2000, and 17280 steps make one
            ' day (86400 / 5). For example, 06:30:00 gives 23400 s \ 5 = 4680. The step count is
            ' reduced modulo one day before CShort, so any picker date keeps only its time of day.
            ' The catch below logs and rethrows, so no partly gathered settings are written.
            DeviceData.ActTime.OnTime = CShort((DateDiff(DateInterval.Second, #1/1/2000#, DTP1.Value) \ 5) Mod 17280)
            ' A picker value before 1/1/2000 gives a negative difference, and VB's Mod keeps the
            ' sign. Such times are therefore clamped to 0 (midnight) rather than mapped to their
            ' time of day.
            If (DeviceData.ActTime.OnTime < 0) Then DeviceData.ActTime.OnTime = 0
            If (DeviceData.ActTime.OnTime > 17280) Then DeviceData.ActTime.OnTime = CShort(DeviceData.ActTime.OnTime Mod 17280)
            ' OffTime is derived from DTP2 with the same 5-second step formula as OnTime. For
            ' example, 18:00:00 gives 64800 \ 5 = 12960.
            DeviceData.ActTime.OffTime = CShort((DateDiff(DateInterval.Second, #1/1/2000#, DTP2.Value) \ 5) Mod 17280)
            If (DeviceData.ActTime.OffTime < 0) Then DeviceData.ActTime.OffTime = 0
            If (DeviceData.ActTime.OffTime > 17280) Then DeviceData.ActTime.OffTime = CShort(DeviceData.ActTime.OffTime Mod 17280)


            ' Display
            DeviceData.Display.Trend = CByte(Me.ChckBx3.CheckState)
            DeviceData.Display.Accurancy = CByte(Me.Cmbx5.SelectedIndex)
            DeviceData.Display.Value_Mode = CByte(Me.cmbx6.SelectedIndex)
            DeviceData.Display.Modus = CByte(Me.cmbx7.SelectedIndex)
            ' The contrast is the track bar value converted with CByte, which throws outside
            ' 0-255, so the track bar range has to stay within a byte.
            DeviceData.Display.Contrast = CByte(Me.TB1.Value)
            DeviceData.Display.DateMode = CByte(Me.cmbx8.SelectedIndex)
            DeviceData.Display.DateSign = CByte(Me.cmbx9.SelectedIndex)

            ' Only probe 1's controls are read. The probe name, calculation index and pressure
            ' constant go into DeviceData.Probe.
            DeviceData.Probe.Name = txbProbeName1.Text
            DeviceData.Probe.Calc = CByte(cbCalc1.SelectedIndex)
            DeviceData.Probe.PreasConst = CSng(txbPressConst1.Text)

            ' Each of the three alarms (humidity, temperature, calculated value) takes an enable
            ' flag plus low, high and hysteresis limits. WriteProperties later copies the flag,
            ' low and high values into StrMyUnitDB.
            DeviceData.Probe.AlertHumi = ckbHumiAlarm1.Checked
            DeviceData.Probe.AlertHDown = CSng(txbHumiLo1.Text)
            DeviceData.Probe.AlertHUp = CSng(txbHumiHi1.Text)
            DeviceData.Probe.AlertHHys = CSng(txbHumiHys1.Text)
            DeviceData.Probe.AlertTemp = ckbTempAlarm1.Checked
            DeviceData.Probe.AlertTDown = CSng(txbTempLo1.Text)
            DeviceData.Probe.AlertTUp = CSng(txbTempHi1.Text)
            DeviceData.Probe.AlertTHys = CSng(txbTempHys1.Text)
            DeviceData.Probe.AlertCalc = ckbCalcAlarm1.Checked
            DeviceData.Probe.AlertCDown = CSng(txbCalcLo1.Text)
            DeviceData.Probe.AlertCUp = CSng(txbCalcHi1.Text)
            DeviceData.Probe.AlertCHys = CSng(txbCalcHys1.Text)

        Catch ex As Exception
            ' Rethrowing hands the exception to WriteProperties' own catch, which clears the COM
            ' port flag.
            Event_Logg(ex.Message, ex.StackTrace)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends the form's settings to the unit at IniFile.StrUnit(Index) and returns the command
    ''' result converted to Protocol.eCODE. It returns UNDEFINED if the port stayed busy or an
    ''' exception occurred first. The port is claimed through the shared ComportIsUsed flag and
    ''' cleared again on each path that claimed it.
    ''' </summary>
    Public Function WriteProperties(ByVal Index As Integer) As Protocol.eCODE
        Dim ret As Protocol.eCODE

        Try
            ret = Protocol.eCODE.UNDEFINED

            ' Get ComPort
            RequestComPort()

            Dim Is_UsedBefore As Boolean
            ' Waits for another user of the port to clear ComportIsUsed, pumping Windows messages
            ' with DoEvents so the UI keeps responding. Once the Timeout of 8000 expires, the loop
            ' ends even if the port is still busy.
            Dim waitTimer As New Timeout(8000)
            While (ComportIsUsed = True)
                If (waitTimer.Expired) Then
                    Exit While
                End If
                System.Windows.Forms.Application.DoEvents()
            End While

            ' The check and the claim are done together under SyncLock. If the flag is still set
            ' here, Is_UsedBefore stays True and nothing is written.
            SyncLock Me
                Is_UsedBefore = ComportIsUsed
                If (ComportIsUsed = False) Then
                    ComportIsUsed = True
                End If
            End SyncLock

            If (Is_UsedBefore = False) Then
                GetProperties()

                ' INI.GetComSettings(Index) supplies the port settings, and the unit is addressed
                ' by its ID and bus address from the INI unit table.
                Dim retcmd As Command.eCode = Cmd.WriteHygroStat(INI.GetComSettings(Index), _
                                                         IniFile.StrUnit(Index).sUnitID, _
                                                         IniFile.StrUnit(Index).byUnitAddress, _
                                                         DeviceData)

                If (retcmd = Command.eCode.SUCCESS) Then
                    ' GetProperties runs a second time after a successful write, re-reading the
                    ' controls into DeviceData before the alarm limits are copied.
                    GetProperties()

                    ' ReDim without Preserve replaces the unit's alarm list with a single entry,
                    ' discarding earlier entries. Slot 1 holds humidity, slot 2 temperature and
                    ' slot 3 the calculated value.
                    ReDim StrMyUnitDB(Index).AlarmSettings(0)
                    StrMyUnitDB(Index).AlarmSettings(0).Low1 = DeviceData.Probe.AlertHDown
                    StrMyUnitDB(Index).AlarmSettings(0).High1 = DeviceData.Probe.AlertHUp
                    StrMyUnitDB(Index).AlarmSettings(0).Enable1 = DeviceData.Probe.AlertHumi
                    StrMyUnitDB(Index).AlarmSettings(0).Low2 = DeviceData.Probe.AlertTDown
                    StrMyUnitDB(Index).AlarmSettings(0).High2 = DeviceData.Probe.AlertTUp
                    StrMyUnitDB(Index).AlarmSettings(0).Enable2 = DeviceData.Probe.AlertTemp
                    StrMyUnitDB(Index).AlarmSettings(0).Low3 = DeviceData.Probe.AlertCDown
                    StrMyUnitDB(Index).AlarmSettings(0).High3 = DeviceData.Probe.AlertCUp
                    StrMyUnitDB(Index).AlarmSettings(0).Enable3 = DeviceData.Probe.AlertCalc
                End If

                ' The Command.eCode value is converted by its number into Protocol.eCODE.
                ' BtnOK_Click's comparison with Protocol.eCODE.SUCCESS therefore depends on both
                ' enums giving SUCCESS the same number.
                ret = CType(retcmd, Protocol.eCODE)
                ComportIsUsed = False
            End If

        Catch ex As Exception
            ' Any exception, including one rethrown by GetProperties, is logged here and the port
            ' flag is cleared. ret then keeps UNDEFINED.
            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Writes a protocol of the settings, mostly as shown in the form's controls, into the default
    ''' protocol folder, then records its path and checksum file name as user events. Errors are
    ''' logged and not rethrown, so a failed protocol does not stop BtnOK_Click from closing the
    ''' form.
    ''' </summary>
    Private Sub makeSysProtokoll()
        Dim i As Integer
        Dim myMSG As String = ""
        Dim akt_Ext As String
        Dim sExtension As String
        Dim oFile As System.IO.StreamWriter = Nothing

        Try
            ' open protokollfile
            akt_Ext = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"

            ' open protokollfile ?
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                ' The extension only changes the file name; the content written below is plain
                ' text lines in both cases.
                sExtension = ".doc"
            Else
                sExtension = ".txt"
            End If

            Dim sIndex As String
            Dim sDate As String
            Dim sFileProtokoll As String

            ' open protokollfile
            sFileProtokoll = StrHW4Set.sDefaultPathProtokollFile & "\"

            ' Takes the first unused index: with <serial>_CNF_0.txt and <serial>_CNF_1.txt
            ' present, it picks <serial>_CNF_2.txt. Str puts a leading space before non-negative
            ' numbers, which Trim removes. If all 100000 names exist, myMSG keeps the last one and
            ' the StreamWriter below overwrites it, because append is False.
            For i = 0 To 99999  ' max 99999 files
                sIndex = Str(i).Trim
                myMSG = sFileProtokoll & akt_Ext & "_" & sIndex & sExtension
                If Not File.Exists(myMSG) Then Exit For
            Next

            ' open new protocol file
            oFile = New System.IO.StreamWriter(myMSG, False, System.Text.Encoding.Default)
            Dim Sline As String = "__________________________________________________"
            ' The heading, creation date and creation time come from the language file section
            ' [form.sys.protocol]. The date and time use the current culture's long formats.
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            oFile.WriteLine(Sline)
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            oFile.WriteLine(Sline)


            ' Each setting line pairs a label's text with the control's current value, separated
            ' by " : ".
            oFile.WriteLine(lblHeader1b.Text)                           ' Unit
            oFile.WriteLine(lblGName.Text & " : " & LblResultGName.Text)
            oFile.WriteLine(lblRelease.Text & " : " & LblResultRelease.Text)
            oFile.WriteLine(lblSnr.Text & " : " & LblResultSnr.Text)
            oFile.WriteLine(lblBText.Text & " : " & txbUsertext.Text)   ' Unit
            oFile.WriteLine(lblConnectNr.Text & " : " & lblConnectNr_result.Text)

            oFile.WriteLine(Sline)
            oFile.WriteLine(Lbl1kHaeder.Text)                           ' Unit

            oFile.WriteLine(lbl1k_H.Text & " : " & cmbUnitHumidity.Text & txtHumiUnit.Text)     ' Unit
            oFile.WriteLine(lbl1k_T.Text & " : " & cmbUnitTemperature.Text)             ' Unit
            oFile.WriteLine(lbl1k_P.Text & " : " & cmbUnitPressure.Text)                ' Unit
            oFile.WriteLine(lbl1k_E.Text & " : " & cmbUnitEnthalpie.Text)            ' Unit
            oFile.WriteLine(lbl1k_DV.Text & " : " & cmbUnitConcentration.Text)              ' Unit
            oFile.WriteLine(lbl1k_DG.Text & " : " & cmbUnitAbsHumi.Text)            ' Unit

            oFile.WriteLine(Sline)
            ' sDate serves here only as the probe section heading: the language text for key
            ' 000005 followed by " 1".
            sDate = INI.ReadLanguageFile("[form.sys]", "000005") & " 1"
            oFile.WriteLine(sDate)

            ' The serial number and version come from DeviceData as last loaded, not from a
            ' control.
            oFile.WriteLine(lblSerial1.Text & " : " & DeviceData.Probe.SNR & " / " & DeviceData.Probe.Version) ' Serial & Version Nr
            oFile.WriteLine(lblProbeName1.Text & " : " & txbProbeName1.Text)   ' Probe name
            oFile.WriteLine(lblCalc1.Text & " : " & cbCalc1.SelectedItem)          ' calculation
            oFile.WriteLine(lblPressConst1.Text & " : " & txbPressConst1.Text)

            ' A disabled alarm prints only the off text (key 000030). An enabled one prints key
            ' 000029 plus its low, high and hysteresis values. The relay active flag and the trend
            ' checkbox below follow the same pattern.
            If (ckbHumiAlarm1.Checked = False) Then ' Humidity Alarm 
                oFile.WriteLine(ckbHumiAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                oFile.WriteLine(ckbHumiAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                oFile.WriteLine(lblLowAlarm1.Text & " : " & txbHumiLo1.Text)
                oFile.WriteLine(lblHiAlarm1.Text & " : " & txbHumiHi1.Text)
                oFile.WriteLine(lblHysterese1.Text & " : " & txbHumiHys1.Text)
            End If

            If (ckbTempAlarm1.Checked = False) Then 'Temp Alarm 
                oFile.WriteLine(ckbTempAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                oFile.WriteLine(ckbTempAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                oFile.WriteLine(lblLowAlarm1.Text & " : " & txbTempLo1.Text)
                oFile.WriteLine(lblHiAlarm1.Text & " : " & txbTempHi1.Text)
                oFile.WriteLine(lblHysterese1.Text & " : " & txbTempHys1.Text)
            End If

            If (ckbCalcAlarm1.Checked = False) Then 'Calc Alarm 
                oFile.WriteLine(ckbCalcAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                oFile.WriteLine(ckbCalcAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                oFile.WriteLine(lblLowAlarm1.Text & " : " & txbCalcLo1.Text)
                oFile.WriteLine(lblHiAlarm1.Text & " : " & txbCalcHi1.Text)
                oFile.WriteLine(lblHysterese1.Text & " : " & txbCalcHys1.Text)
            End If


            ' out Befehle 
            oFile.WriteLine(Sline)
            oFile.WriteLine(INI.ReadLanguageFile("[frm.HygroStat]", "000001"))

            If (ChckBx1.Checked = False) Then   ' active
                oFile.WriteLine(ChckBx1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                oFile.WriteLine(ChckBx1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                ' These times come from DTP1/DTP2, the same pickers whose values are sent to the
                ' unit.
                oFile.WriteLine(INI.ReadLanguageFile("[frm.HygroStat]", "000039") & " : " & DTP1.Value.ToLongTimeString & " - " & DTP2.Value.ToLongTimeString)
            End If

            ' Channel 1 lists CmbBx1, CmbBx2 and TxtBx1-3, and channel 2 lists CmbBx4, CmbBx3 and
            ' TxtBx6-4, matching the pairing used in GetProperties.
            oFile.WriteLine(Label12.Text)
            oFile.WriteLine(Lbl1.Text & " : " & CmbBx1.SelectedItem)
            oFile.WriteLine(Lbl2.Text & " : " & CmbBx2.SelectedItem)
            oFile.WriteLine(Lbl3.Text & " : " & TxtBx1.Text)
            oFile.WriteLine(Lbl4.Text & " : " & TxtBx2.Text)
            oFile.WriteLine(Lbl5.Text & " : " & TxtBx3.Text)

            oFile.WriteLine("")
            oFile.WriteLine(Label11.Text)
            oFile.WriteLine(Lbl10.Text & " : " & CmbBx4.SelectedItem)
            oFile.WriteLine(Lbl9.Text & " : " & CmbBx3.SelectedItem)
            oFile.WriteLine(Lbl8.Text & " : " & TxtBx6.Text)
            oFile.WriteLine(Lbl7.Text & " : " & TxtBx5.Text)
            oFile.WriteLine(Lbl6.Text & " : " & TxtBx4.Text)

            oFile.WriteLine(Sline)
            oFile.WriteLine(Lbl13.Text)

            ' display 
            oFile.WriteLine(LblMode.Text & " : " & cmbx6.SelectedItem)
            oFile.WriteLine(LblAcc.Text & " : " & Cmbx5.SelectedItem)
            oFile.WriteLine(Lbl19.Text & " : " & cmbx7.SelectedItem)
            oFile.WriteLine(Lbl20.Text & " : " & cmbx8.SelectedItem)
            oFile.WriteLine(Lbl21.Text & " : " & cmbx9.SelectedItem)
            oFile.WriteLine(LblCont.Text & " : " & TB1.Value.ToString)

            If (ChckBx3.Checked = False) Then
                oFile.WriteLine(ChckBx3.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                oFile.WriteLine(ChckBx3.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If


            oFile.WriteLine(Sline)
            oFile.WriteLine(Lbl1gTitle.Text)
            ' This line shows the combo's item text, while GetProperties sends only code 4 or 6
            ' derived from its index.
            oFile.WriteLine(lbl1gBaud.Text + " : " + cbBaudrate.SelectedItem)  ' baudrate

            ' Software
            oFile.WriteLine(Sline)
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName) ' software nr
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript) ' software description
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version) ' hw4 version
            ' The license ID is formatted to two digits and the serial to eight, so ID 3 with
            ' serial 12345 prints as "03 00012345".
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") _
                                    & " " & Format(StrLiscense.lLiscenseSNR, "00000000")) ' used licence

            ' user control
            If (StrHW4Set.bUserControl = True) Then
                oFile.WriteLine(Sline)
                oFile.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' The user event file name is built from the current year written with four
                ' digits.
                oFile.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            oFile.WriteLine(Sline)
            oFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            oFile.Close()

            ' hier den pfad zurück geben, laufwerk abschending gesamter pfad (kein  \ )
            Dim fileName As String = myMSG      ' gesamte pfad name für den calc
            ' NewFileName from INI.AddChkSum is used only for the checksum event. fileName stays
            ' the protocol path used for the read-only flag, the viewer and the first event.
            Dim NewFileName As String = INI.AddChkSum(myMSG, False)   ' return gesamter pfad und filenamen

            Dim fi As New FileInfo(fileName)
            If (fi.Exists) Then
                ' Assigning Attributes replaces all attribute flags with ReadOnly alone.
                fi.Attributes = IO.FileAttributes.ReadOnly
            End If

            ' protokoll open?
            If (StrHW4Set.bNewUnitProcollOpen = True) Then

                Dim NewWindowForm As New frmShowTextFile(fileName)
                NewWindowForm.Show()

                ' Owner is set after Show. The viewer is owned by the main window rather than this
                ' form, which closes right after BtnOK_Click calls this method.
                NewWindowForm.Owner = frmMain.GetMainRef()

            End If

            ' write into the history
            INI.WriteUserEvt(Now, eEVTCODE.USER_PROTO_SYS_CALIBR, fileName)
            INI.WriteUserEvt(Now, eEVTCODE.USER_PROTO_SYS_CALIBR_CHKSUM, NewFileName)

        Catch ex As Exception
            ' The writer is closed only if it was opened. A half-written file stays on disk, and
            ' no events are logged for it.
            If oFile IsNot Nothing Then oFile.Close()
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Key filter for numeric text boxes. It returns True for control characters (codes below 28,
    ''' such as backspace 8), digits, period and comma, and False for anything else; '7' gives True,
    ''' while '-' or 'e' gives False. Both separators pass here, so the later CSng parse in
    ''' GetProperties decides which one the current culture accepts.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean
        Dim ret As Boolean

        Try
            If CharCode < ChrW(28) Then
                ' Allow control characters
                ret = True
            ElseIf CharCode >= "0" And CharCode <= "9" Then
                ' Allow 0-9
                ret = True
            ElseIf CharCode = "." Or CharCode = "," Then
                ' Allow period and comma
                ret = True
            Else
                ' Do not allow this key
                ret = False
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' In realtime mode, reads the settings from the unit and offers Retry/Cancel after each
    ''' failure until a read succeeds or the user cancels. In other modes, loads the settings from
    ''' Data_Filename. Both successful paths set the title and call ShowProperties, while a failed
    ''' file load or a Cancel closes the form.
    ''' </summary>
    Private Sub frmsys_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim result As Boolean
        Dim Meldung As MsgBoxResult

        Try
            If (Mode = eMODE.REALTIME) Then
                ' Meldung starts at its default value, so a successful first read leaves the loop
                ' through result alone. Choosing Retry repeats ReadProperties.
                Do
                    Me.Cursor = Cursors.WaitCursor
                    result = ReadProperties(INI_Index)
                    Me.Cursor = Cursors.Default

                    If (result = True) Then
                        ' The title joins a language text, the device name, serial number and user
                        ' text with " / ".
                        Me.Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " _
                                  & DeviceStatus.DeviceName & " / " _
                                  & DeviceData.SNR & " / " _
                                  & DeviceData.UserText
                        ShowProperties()
                    Else
                        Meldung = MsgBox(INI.ReadLanguageFile("[form.Flex]", "000066"), MsgBoxStyle.RetryCancel, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    End If
                Loop Until ((Meldung = MsgBoxResult.Cancel) Or (result = True))

                If (Meldung = MsgBoxResult.Cancel) Then
                    Me.Close()
                End If

            Else

                result = Cmd.LoadHygroStat(Data_Filename, DeviceData)
                If (result = True) Then
                    Dim Name As String = IO.Path.GetFileName(Data_Filename)
                    Me.Text = INI.ReadLanguageFile("[form.HygroStat]", "000038") & " / " & Name
                    ShowProperties()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Hides every settings panel first, then shows the one whose localized node text matches the
    ''' selection, so at most one panel is visible; an unmatched node leaves all of them hidden.
    ''' Node texts are compared with language-file strings, so the tree has to be built from the
    ''' same keys.
    ''' </summary>
    Private Sub trvSYS_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                              Handles TrvSYS.AfterSelect

        Try
            Panel1b.Visible = False
            Panel1g.Visible = False
            Panel1h.Visible = False
            Panel1h0.Visible = False
            Panel1k.Visible = False
            Panel1l.Visible = False
            Panel1m.Visible = False
            Panel1n.Visible = False
            gbProbe1.Visible = False

            If (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000001")) Then
                ' unit
                Panel1b.Visible = True
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000002")) Then
                ' Display
                Panel1k.Visible = True

            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000003")) Then
                ' probe
                Panel1h.Visible = True
                Lbl1h_Title.Text = e.Node.Text
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "00004") & " 1") Then
                ' probe
                Panel1h.Visible = True
                gbProbe1.Visible = True
                Lbl1h_Title.Text = e.Node.Text

            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.HygroStat]", "000001")) Then
                ' This node and the next share Panel1m. This one hides the active-time controls
                ' (ChckBx1, DTP3, DTP4 and their labels) and GrpBox1, and the next shows them.
                ChckBx1.Visible = False
                Lbl14.Visible = False
                Lbl15.Visible = False
                DTP3.Visible = False
                DTP4.Visible = False
                Label12.Text = INI.ReadLanguageFile("[form.HygroStat]", "00001")
                GrpBox1.Visible = False
                Panel1m.Visible = True
                Lbl1h_Title.Text = e.Node.Text

            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.HygroStat]", "000002")) Then
                ' regeln akiv

                ChckBx1.Visible = True
                Lbl14.Visible = True
                Lbl15.Visible = True
                DTP3.Visible = True
                DTP4.Visible = True
                Label12.Text = INI.ReadLanguageFile("[form.HygroStat]", "000002")
                GrpBox1.Visible = True
                Panel1m.Visible = True
                Lbl1h_Title.Text = e.Node.Text

                ' load 
                DTP3.Value = DTP1.Value
                ' Opening this node loads DTP3/DTP4 and ChckBx1 from DTP1/DTP2 and ChckBx2. Any
                ' CheckState other than 0, whether checked or indeterminate, counts as checked.
                DTP4.Value = DTP2.Value
                ChckBx1.Checked = (ChckBx2.CheckState <> 0)

            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.HygroStat]", "000003")) Then
                Panel1n.Visible = True
                Lbl1h_Title.Text = e.Node.Text

                ' load
                DTP1.Value = DTP3.Value
                ' This node copies the other way, from DTP3/DTP4 and ChckBx1 into DTP1/DTP2 and
                ' ChckBx2. GetProperties reads DTP1 and DTP2, so times edited in DTP3/DTP4 reach
                ' the unit only after this node has been selected.
                DTP2.Value = DTP4.Value
                ChckBx2.Checked = (ChckBx1.CheckState <> 0)


            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.HygroStat]", "000017")) Then
                Panel1l.Visible = True
                Lbl1h_Title.Text = e.Node.Text
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000010")) Then
                Panel1g.Visible = True

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' In realtime mode, writes to the unit unless DeviceLock is set, and closes only if the write
    ''' succeeds. On failure, a red message appears and the form stays open for another try. In
    ''' other modes, OK just closes the form without saving.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Try
            If (Mode = eMODE.REALTIME) Then
                If (DeviceLock = True) Then
                    MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000025"), MsgBoxStyle.OkOnly)        ' a device is working  
                Else
                    lblInfoProg.Visible = False
                    StatusBarPanel1.Text = INI.ReadLanguageFile("[form.sys]", "000024")
                    ' DoEvents lets the status text paint before the blocking write.
                    System.Windows.Forms.Application.DoEvents()

                    If (WriteProperties(INI_Index) = Protocol.eCODE.SUCCESS) Then
                        INI.WriteUserEvt(Now, eEVTCODE.USER_DEWPOINTS_1b_CHNAME, LblResultGName.Text & " " & LblResultSnr.Text)
                        ' The baud text is stored only when an item is selected; index -1 leaves
                        ' the INI value unchanged.
                        If (cbBaudrate.SelectedIndex >= 0) Then
                            IniFile.StrUnit(INI_Index).sUnitBaudrate = CStr(cbBaudrate.SelectedItem)
                        End If
                        ' protokoll?
                        If (IniFile.StrHW4Set.bNewUnitProcollOpen = True) Or
                            (IniFile.StrHW4Set.bNewUnitProcoll = True) Then

                            ' make protokoll
                            makeSysProtokoll()
                        End If

                        ' refesh user name in treeView
                        refeshTreeView = True
                        ' refeshTreeView and the new unit name are set before closing, so the tree
                        ' can show the edited user text.
                        IniFile.StrUnit(INI_Index).sUnitsName = txbUsertext.Text

                        Me.Close()                                                                    ' close form
                    Else
                        lblInfoProg.Text = INI.ReadLanguageFile("[form.sys]", "000038")     ' can not write to unit
                        lblInfoProg.ForeColor = Color.Red
                        lblInfoProg.Visible = True
                    End If
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Sets LastFocusTreeView on every close, including Cancel, a failed load and a successful OK.
    ''' </summary>
    Private Sub frmsys_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            LastFocusTreeView = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


End Class
