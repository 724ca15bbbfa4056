' A partial form class that documents the unit's current configuration in a protocol file,
' reprograms the unit's bus address, sends a language file to the instrument, and filters keyboard
' input. makeSysProtokoll reads only form controls, language-file strings and the IniFile/Data
' settings, so the protocol reflects what the form shows at the moment it is called.
' LLbl_newAdr_LinkClicked and LLbl1kLanguage_LinkClicked share one COM-port handshake: they call
' RequestComPort, wait up to 8 s for ComportIsUsed to clear, claim the flag under SyncLock Me, and
' release it in Finally only if they claimed it. Most methods pass caught exceptions to
' Var.Event_Logg instead of rethrowing them.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Imports System.Timers
Imports FastTimer = System.Timers.Timer
Imports System.Threading
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frmFlex
    Inherits MyBaseForm


    ''' <summary>
    ''' Sections are written in a fixed order: header, unit data, units, up to four probe channels,
    ''' DAC outputs, display, close options, power, baud rate, formula, software and license data,
    ''' and the user event file. Some sections appear only when hardware bits in Data.sSys.sSysConf
    ''' are set, and the probe and output sections are limited by the child nodes of TrvSYS.
    ''' </summary>
    Private Sub makeSysProtokoll()

        Dim sf As StreamWriter
        Dim fsp As String
        Dim fn As String
        Dim ending As String
        Dim Dir As String
        Dim i As Integer
        Dim strcount As String
        ' This separator is written before every section, so each section in the file starts with
        ' a line of underscores.
        Dim strProtLine As String = "__________________________________________________"

        Try

            ' The file name is built from the unit serial number. For example, serial "A123" with
            ' the TXT setting gives the first free name among A123_CNF_0.txt, A123_CNF_1.txt and
            ' so on.
            fn = IniFile.StrUnit(INI_Index).sUnitSerialNumber + "_CNF"

            ' Only the exact value "DOC" gives the .doc extension; any other value, including an
            ' empty one, gives .txt. The content is plain text written by a StreamWriter in both
            ' cases.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                ending = ".doc"
            Else
                ending = ".txt"
            End If

            Dir = IniFile.StrHW4Set.sDefaultPathProtokollFile + "\"
            ' Str() puts a leading space before non-negative numbers, so Trim is needed to keep
            ' the space out of the name. If _0 and _1 already exist, the loop stops at i = 2 with
            ' fsp pointing to the _2 file.
            For i = 0 To 99999
                strcount = Str(i).Trim
                fsp = Dir + fn + "_" + strcount + ending
                If Not File.Exists(fsp) Then
                    Exit For
                End If
            Next

            ' Append is False, so the file is created or truncated. It is encoded with the system
            ' default encoding, not with explicit UTF-8.
            sf = New StreamWriter(fsp, False, System.Text.Encoding.Default)

            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))

            sf.WriteLine(strProtLine)
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' The named formats "Long date" and "Long time" follow the current culture, so the
            ' date layout depends on the machine's regional settings.
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))

            sf.WriteLine(strProtLine)
            sf.WriteLine(lblHeader1b.Text)

            ' Each line joins a caption label with the matching value control, so the protocol
            ' text appears in the same language as the form.
            sf.WriteLine(Me.lblGName.Text & " : " & Me.LblResultGName.Text)
            sf.WriteLine(Me.lblRelease.Text & " : " & Me.LblResultRelease.Text)
            sf.WriteLine(Me.lblSnr.Text & " : " & Me.LblResultSnr.Text)
            sf.WriteLine(Me.lblBText.Text & " : " & Me.txbUsertext.Text)
            sf.WriteLine(Me.lblConnectNr.Text & " : " & Me.lblConnectNr_result.Text)
            sf.WriteLine(Me.lblPressConst.Text & ": " & Me.txtPressConst.Text)
            sf.WriteLine(lblBG.Text & ": " & cbBG.SelectedItem)

            sf.WriteLine(strProtLine)
            sf.WriteLine(Lbl1kHaeder.Text)

            ' A language line is written only for a checked radio button; if neither button is
            ' checked, the section has no language line.
            If Me.rbLanguageExtern.Checked = True Then
                sf.WriteLine(lbl1klanquage.Text & " : " & Me.rbLanguageExtern.Text)
            End If
            If Me.rbLanguageIntern.Checked = True Then
                sf.WriteLine(lbl1klanquage.Text & " : " & Me.rbLanguageIntern.Text)
            End If

            sf.WriteLine(lbl1k_H.Text & " : " & Me.cmbUnitHumidity.Text)
            sf.WriteLine(lbl1k_T.Text & " : " & Me.cmbUnitTemperature.Text)
            sf.WriteLine(lbl1k_P.Text & " : " & Me.cmbUnitPressure.Text)
            sf.WriteLine(lbl1k_E.Text & " : " & Me.cmbUnitEnthalpie.Text)
            sf.WriteLine(lbl1k_DV.Text & " : " & Me.cmbUnitConcentration.Text)
            sf.WriteLine(lbl1k_DG.Text & " : " & Me.cmbUnitAbsHumi.Text)

            ' Channels are written while i is not greater than the index of the last child under
            ' tree node 2. For example, three children give LastNode.Index = 2, so channels 0 to 2
            ' are written and i = 3 exits the loop.
            For i = 0 To 3

                'pruefen ob der Kanal verwendet wird
                If TrvSYS.Nodes(2).LastNode.Index < i Then Exit For

                sf.WriteLine(strProtLine)
                sf.WriteLine(INI.ReadLanguageFile("[form.sys]", "000005") & CStr(i + 1))

                ' The probe type index selects the layout: 0 writes the digital fields with three
                ' alerts, 1 the analog fields with one alert, and 2 the other-probe fields with
                ' one alert. Any other index, such as -1 when nothing is selected, leaves only the
                ' separator and the channel heading.
                If FlexProbe(i).cbProbeType.SelectedIndex = 0 Then 'Digitale Sonde

                    sf.WriteLine(FlexProbe(i).lblProbeType.Text & " : " & FlexProbe(i).cbProbeType.SelectedItem)
                    sf.WriteLine(FlexProbe(i).lblVersiontxt.Text & " : " & FlexProbe(i).lblDVersion.Text)
                    sf.WriteLine(FlexProbe(i).lblSerienummertxt.Text & " : " & FlexProbe(i).lblDSerial.Text)
                    sf.WriteLine(FlexProbe(i).lblDescription.Text & " : " & FlexProbe(i).txtDescription.Text)
                    sf.WriteLine(FlexProbe(i).lblCalc.Text & " : " & FlexProbe(i).cbDCalc.SelectedItem)
                    sf.WriteLine(FlexProbe(i).lblPressureSource.Text & " : " & FlexProbe(i).cbDPressure.SelectedItem)

                    ' A disabled alert gives one line with text 000030. An enabled alert gives
                    ' text 000029 followed by low, high and hysteresis lines, and those lines
                    ' reuse the same shared caption labels for every alert.
                    If FlexProbe(i).ckbDAlert1.Checked = False Then
                        sf.WriteLine(FlexProbe(i).ckbDAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    Else
                        sf.WriteLine(FlexProbe(i).ckbDAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                        sf.WriteLine(FlexProbe(i).lblLowAlert.Text & " : " & FlexProbe(i).txtDAlert1Low.Text)
                        sf.WriteLine(FlexProbe(i).lblHighAlert.Text & " : " & FlexProbe(i).txtDAlert1High.Text)
                        sf.WriteLine(FlexProbe(i).lblHysterese.Text & " : " & FlexProbe(i).txtDAlert1Hys.Text)
                    End If

                    If FlexProbe(i).ckbDAlert2.Checked = False Then
                        sf.WriteLine(FlexProbe(i).ckbDAlert2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    Else
                        sf.WriteLine(FlexProbe(i).ckbDAlert2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                        sf.WriteLine(FlexProbe(i).lblLowAlert.Text & " : " & FlexProbe(i).txtDAlert2Low.Text)
                        sf.WriteLine(FlexProbe(i).lblHighAlert.Text & " : " & FlexProbe(i).txtDAlert2High.Text)
                        sf.WriteLine(FlexProbe(i).lblHysterese.Text & " : " & FlexProbe(i).txtDAlert2Hys.Text)
                    End If

                    If FlexProbe(i).ckbDAlert3.Checked = False Then
                        sf.WriteLine(FlexProbe(i).ckbDAlert3.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    Else
                        sf.WriteLine(FlexProbe(i).ckbDAlert3.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                        sf.WriteLine(FlexProbe(i).lblLowAlert.Text & " : " & FlexProbe(i).txtDAlert3Low.Text)
                        sf.WriteLine(FlexProbe(i).lblHighAlert.Text & " : " & FlexProbe(i).txtDAlert3High.Text)
                        sf.WriteLine(FlexProbe(i).lblHysterese.Text & " : " & FlexProbe(i).txtDAlert3Hys.Text)
                    End If

                ElseIf FlexProbe(i).cbProbeType.SelectedIndex = 1 Then 'Analoge Sonde

                    ' Analog probes write the voltage and unit ranges as "low ... high", taken
                    ' from the four P-range text boxes.
                    sf.WriteLine(FlexProbe(i).lblProbeType.Text & " : " & FlexProbe(i).cbProbeType.SelectedItem)
                    sf.WriteLine(FlexProbe(i).lblDescriptionP.Text & " : " & FlexProbe(i).txtDescriptionP.Text)
                    sf.WriteLine(FlexProbe(i).lblVoltageRangeP.Text & " : " & FlexProbe(i).txtPULow.Text & " ... " & FlexProbe(i).txtPUHigh.Text)
                    sf.WriteLine(FlexProbe(i).lblUniRangeP.Text & " : " & FlexProbe(i).txtPMLow.Text & " ... " & FlexProbe(i).txtPMHigh.Text)
                    sf.WriteLine(FlexProbe(i).lblPressureUnit.Text & " : " & FlexProbe(i).cbPUnit.SelectedItem)

                    If FlexProbe(i).ckbPAlert1.Checked = False Then
                        sf.WriteLine(FlexProbe(i).ckbPAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    Else
                        sf.WriteLine(FlexProbe(i).ckbPAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                        sf.WriteLine(FlexProbe(i).lblLowAlert.Text & " : " & FlexProbe(i).txtPAlert1Low.Text)
                        sf.WriteLine(FlexProbe(i).lblHighAlert.Text & " : " & FlexProbe(i).txtPAlert1High.Text)
                        sf.WriteLine(FlexProbe(i).lblHysterese.Text & " : " & FlexProbe(i).txtPAlert1Hys.Text)
                    End If

                ElseIf FlexProbe(i).cbProbeType.SelectedIndex = 2 Then 'Andere Sonde

                    sf.WriteLine(FlexProbe(i).lblProbeType.Text & " : " & FlexProbe(i).cbProbeType.SelectedItem)
                    sf.WriteLine(FlexProbe(i).lblDescriptionA.Text & " : " & FlexProbe(i).txtDescriptionA.Text)
                    sf.WriteLine(FlexProbe(i).lblVoltageRangeA.Text & " : " & FlexProbe(i).txtAULow.Text & " ... " & FlexProbe(i).txtAUHigh.Text)
                    sf.WriteLine(FlexProbe(i).lblUnitRangeA.Text & " : " & FlexProbe(i).txtAMLow.Text & " ... " & FlexProbe(i).txtAMHigh.Text)
                    sf.WriteLine(FlexProbe(i).lblPrefixA.Text & " : " & FlexProbe(i).txtAPrefix.Text)
                    sf.WriteLine(FlexProbe(i).lblUnitA.Text & " : " & FlexProbe(i).txtAUnit.Text)

                    If FlexProbe(i).ckbAAlert1.Checked = False Then
                        sf.WriteLine(FlexProbe(i).ckbAAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    Else
                        sf.WriteLine(FlexProbe(i).ckbAAlert1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                        sf.WriteLine(FlexProbe(i).lblLowAlert.Text & " : " & FlexProbe(i).txtAAlert1Low.Text)
                        sf.WriteLine(FlexProbe(i).lblHighAlert.Text & " : " & FlexProbe(i).txtAAlert1High.Text)
                        sf.WriteLine(FlexProbe(i).lblHysterese.Text & " : " & FlexProbe(i).txtAAlert1Hys.Text)
                    End If

                End If

            Next

            'Prüfen ob DAC vorhanden ist
            If (Data.sSys.sSysConf.DAC > 0) Then

                For i = 0 To 2

                    If TrvSYS.Nodes(3).LastNode.Index < i Then Exit For

                    sf.WriteLine(strProtLine)
                    sf.WriteLine(INI.ReadLanguageFile("[form.Flex]", "000006") & CStr(i + 1))

                    ' The measured quantity is written only for the checked radio button, combined
                    ' with the probe selected for that output; if no button is checked, no
                    ' quantity line appears.
                    If Output(i).rbHumi.Checked = True Then
                        sf.WriteLine(Output(i).cbProbe.SelectedItem & " " & Output(i).rbHumi.Text)
                    End If
                    If Output(i).rbTemp.Checked = True Then
                        sf.WriteLine(Output(i).cbProbe.SelectedItem & " " & Output(i).rbTemp.Text)
                    End If
                    If Output(i).rbCalc.Checked = True Then
                        sf.WriteLine(Output(i).cbProbe.SelectedItem & " " & Output(i).rbCalc.Text)
                    End If
                    sf.WriteLine(Output(i).lblEndstufe.Text & " : " & Output(i).lblType.Text)
                    sf.WriteLine(Output(i).lblBereich.Text & " :  " & Output(i).txtLow.Text & " ... " & Output(i).txtHigh.Text)

                Next

            End If

            sf.WriteLine(strProtLine)
            sf.WriteLine(Lbl1dTitle.Text)
            sf.WriteLine(Lbl1High2.Text & " : " & CBx1dHigh2.Text)
            sf.WriteLine(Lbl1High.Text & " : " & CBx1dHigh.Text)
            sf.WriteLine(Lbl1dVis.Text & " : " & CBx1dVis.Text)

            ' The two opposite If tests together write exactly one line for each checkbox: text
            ' 000029 when it is checked, 000030 when it is not.
            If CBx1dTrend.Checked = True Then
                sf.WriteLine(CBx1dTrend.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CBx1dTrend.Checked = False Then
                sf.WriteLine(CBx1dTrend.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If CBx1dAutoChange.Checked = True Then
                sf.WriteLine(CBx1dAutoChange.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CBx1dAutoChange.Checked = False Then
                sf.WriteLine(CBx1dAutoChange.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If


            sf.WriteLine(strProtLine)
            sf.WriteLine(lbl1fTitle.Text)

            If ChkBx1fclose2.Checked = True Then
                sf.WriteLine(ChkBx1fclose2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If ChkBx1fclose2.Checked = False Then
                sf.WriteLine(ChkBx1fclose2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            ' The power section is skipped when bit value 128 of Bits1 is set.
            If (Data.sSys.sSysConf.Bits1 And 128) = 0 Then

                sf.WriteLine(strProtLine)
                sf.WriteLine(lbl1jTitle.Text)
                sf.WriteLine(lbl1jExPower.Text & " : " & lbl1jExPower_answere.Text)
                sf.WriteLine(lbl1jPower.Text & " : " & CBx1j.Text)

                ' The extra lblVis1j text is added only when the first power option is selected.
                If CBx1j.SelectedIndex = 0 Then
                    sf.WriteLine(lblVis1j.Text)
                End If

            End If

            sf.WriteLine(strProtLine)
            sf.WriteLine(Lbl1gRS.Text)
            sf.WriteLine(lbl1gBaud.Text & " : " & cbBaudrate.SelectedItem)

            ' Option Strict Off lets the Integer result of And serve as the condition, so the
            ' formula section is written when bit value 32 of Bits2 is set.
            If (Data.sSys.sSysConf.Bits2 And 32) Then

                sf.WriteLine(strProtLine)
                sf.WriteLine(lblFormulaTitle.Text)

                If Me.ckbFormulaEnable.Checked = False Then
                    sf.WriteLine(Me.ckbFormulaEnable.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                End If
                If Me.ckbFormulaEnable.Checked = True Then
                    sf.WriteLine(Me.ckbFormulaEnable.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                End If
                sf.WriteLine(Me.txtFormula.Text)
                sf.WriteLine(Me.lblFormulaUnit.Text & " : " & Me.txtUnit.Text)

                If Me.ckbAlertF.Checked = False Then
                    sf.WriteLine(Me.ckbAlertF.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                Else
                    sf.WriteLine(Me.ckbAlertF.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                    sf.WriteLine(Me.lblAlertLow.Text & " : " & Me.txtAlertLow.Text)
                    sf.WriteLine(Me.lblAlertHigh.Text & " : " & Me.txtAlertHigh.Text)
                    sf.WriteLine(Me.lblAlertHyst.Text & " : " & Me.txtAlertHyst.Text)
                End If

            End If


            sf.WriteLine(strProtLine)
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version)
            ' The license ID is padded to two digits and the license serial to eight. For example,
            ' ID 3 with serial 4711 prints "03 00004711".
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            If (IniFile.StrHW4Set.bUserControl = True) Then 'USER
                sf.WriteLine(strProtLine)
                sf.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' The path is only printed here and is built the same way the yearly user event
                ' file is named: for example, HW4USER_ followed by the four-digit current year and
                ' .evt, inside the configured folder.
                sf.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile + "\HW4USER_" + Format(Now.Year, "0000") + ".evt")
            End If

            sf.WriteLine(strProtLine)
            sf.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' The writer is closed before the checksum, attribute change and viewer steps, so the
            ' file is fully flushed and no longer held open by this writer.
            sf.Close()

            Dim copyfile As String
            ' The string returned by AddChkSum is kept only so it can be logged with the
            ' protocol_md5 event at the end.
            copyfile = INI.AddChkSum(fsp, False)

            ' The finished protocol is marked read-only. Any later deletion must reset the
            ' attribute first, as the delete branch below does.
            Dim fi As New FileInfo(fsp)
            If fi.Exists Then
                fi.Attributes = FileAttributes.ReadOnly
            End If

            ' The viewer opens without blocking, and its owner is set to the main form after Show.
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                Dim msg As New frmShowTextFile(fsp)
                msg.Show()
                msg.Owner = frmMain.GetMainRef 'Owner Handel setzten
            End If

            ' When saving protocols is switched off, the file is still created, checksummed and
            ' possibly shown, and is then removed after a one-second pause. The pause blocks the
            ' calling thread. The read-only attribute is cleared first because File.Delete throws
            ' on a read-only file.
            If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                System.Threading.Thread.Sleep(1000)
                If fi.Exists Then
                    fi.Attributes = FileAttributes.Normal
                End If
                File.Delete(fsp)
            End If
            ' Both events are logged whether or not the file was deleted, with the path and the
            ' checksum result as details.
            INI.WriteUserEvt(Now, Var.SystemEvent.erstelle_Protocol, fsp)
            INI.WriteUserEvt(Now, Var.SystemEvent.protocol_md5, copyfile)

        Catch ex As Exception
            ' sf is still Nothing if the failure happened before the writer was created. Otherwise
            ' the writer is closed here so the file handle is released.
            If sf IsNot Nothing Then sf.Close()
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub


    ''' <summary>
    ''' Returns the same "yes" and "no" protocol strings that makeSysProtokoll uses inline: 000029
    ''' for True and 000030 for False.
    ''' </summary>
    Private Function BoolString(ByVal Value As Boolean) As String
        If Value Then
            BoolString = INI.ReadLanguageFile("[form.sys.protocol]", "000029")
        Else
            BoolString = INI.ReadLanguageFile("[form.sys.protocol]", "000030")
        End If
    End Function

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try
            ' The About dialog is modal, so Dispose runs only after the user closes it.
            Dim frm As New frmabout

            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub LLbl_newAdr_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl_newAdr.LinkClicked

        Dim sInput As String
        Dim ip As Byte
        Dim Rtc As Protocol.eCODE
        Dim sinstrument As Command.tsInstrument
        ' The pattern accepts one or two digits, and the range check below caps the value at 63.
        ' So "7" and "63" pass, while "64", "007" and "-1" beep and exit.
        Dim regchk As Regex = New Regex("^[0-9]{1,2}$")
        Dim ComPortStatusOK As Boolean = True
        Dim rto As Timeout


        Try

            sInput = InputBox(INI.ReadLanguageFile("[form.sys1b]", "000013") & " [0..63]", INI.ReadLanguageFile("[form.sys1b]", "000014"), "")
            Application.DoEvents()
            ' A string comparison with "" is true for any non-empty input, so Cancel or an empty
            ' entry does nothing and never touches the port.
            If sInput > "" Then
                If regchk.IsMatch(sInput) = False Or Val(sInput) > 63 Then
                    Beep()
                    Exit Sub
                End If
                ip = CByte(Val(sInput))
                ' The handler asks for the port, then polls for up to 8000 ms while still
                ' processing window messages. Under the lock, ComPortStatusOK becomes False only
                ' when the flag was clear, which means this handler now owns the port. After a
                ' timeout the flag is still set, nothing is sent, and Finally leaves the flag
                ' alone.
                RequestComPort()
                rto = New Timeout(8000)
                Do While (ComportIsUsed = True)
                    If rto.Expired Then Exit Do
                    Application.DoEvents()
                Loop
                SyncLock Me
                    ComPortStatusOK = ComportIsUsed
                    If ComportIsUsed = False Then
                        ComportIsUsed = True
                    End If
                End SyncLock
                If (ComPortStatusOK = False) Then
                    Dim cs As Protocol.tsCommSettings = INI.GetComSettings(INI_Index)
                    cs.MasterOnly = False
                    ' The new address ip is probed first with MasterOnly switched off. A return
                    ' code of 0 stops with message 000015 instead of programming the unit.
                    Rtc = Cmd.DetectInstrument(cs, CChar(IniFile.StrUnit(INI_Index).sUnitID), ip, sinstrument)
                    If (Rtc = 0) Then
                        MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000015"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[HW4.Global]", "000003"))
                    Else
                        ' The unit is addressed by its current address and the serial number from
                        ' the label. The event string reads the old address from
                        ' lblConnectNr_result before that label is overwritten below, so the log
                        ' shows "[old->new]". The INI entry, label and Data are updated only after
                        ' a successful reply.
                        Rtc = Cmd.ProgramNetAddress(cs, CChar(IniFile.StrUnit(INI_Index).sUnitID), IniFile.StrUnit(INI_Index).byUnitAddress, LblResultSnr.Text, ip)
                        If (Rtc = 0) Then
                            'Program Evt Address from [Old ip -> new ip] + Name + SerialNumber
                            INI.WriteUserEvt(Now, Var.SystemEvent.program_Address, "[" & lblConnectNr_result.Text & "->" & Format(ip, "") & "] " + LblResultGName.Text + " " + LblResultSnr.Text)
                            IniFile.StrUnit(INI_Index).byUnitAddress = ip
                            lblConnectNr_result.Text = CStr(ip)
                            Data.sSysIni.Address = ip
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' ComportIsUsed is cleared only when this handler claimed the port, not on Cancel,
            ' rejected input or the timeout case.
            If Not ComPortStatusOK Then ComportIsUsed = False
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 is selected in five unit combo boxes. The humidity unit combo is not changed.
    ''' </summary>
    Private Sub LLbl1kUnitMetrish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitMetrish.LinkClicked

        Try
            cmbUnitTemperature.SelectedIndex = 0
            cmbUnitPressure.SelectedIndex = 0
            cmbUnitEnthalpie.SelectedIndex = 0
            cmbUnitAbsHumi.SelectedIndex = 0
            cmbUnitConcentration.SelectedIndex = 0
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub


    ''' <summary>
    ''' This mirrors the metric link but selects index 1 in the same five combo boxes, and again
    ''' leaves humidity unchanged.
    ''' </summary>
    Private Sub LLbl1kUnitEnglish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitEnglish.LinkClicked

        Try
            cmbUnitTemperature.SelectedIndex = 1
            cmbUnitPressure.SelectedIndex = 1
            cmbUnitEnthalpie.SelectedIndex = 1
            cmbUnitAbsHumi.SelectedIndex = 1
            cmbUnitConcentration.SelectedIndex = 1
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked

        Dim Msg_Open_file As String
        Dim ComPortStatusOK As Boolean = True
        Dim rto As Timeout

        Try
            ' The filter offers .lng files and all files, each with a caption taken from the
            ' language file.
            Msg_Open_file = INI.ReadLanguageFile("[form.sys1d]", "000034").Trim & " *.lng|*.lng|" _
                   & INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"

            OpenFileDialog1.Title = INI.ReadLanguageFile("[form.sys1d]", "000033")
            OpenFileDialog1.Filter = Msg_Open_file
            OpenFileDialog1.InitialDirectory = AppDirectory + "\language"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' This uses the same port claim as the address link. The language file is sent
                ' only if the port was obtained within 8 s, and only a SUCCESS result is logged.
                RequestComPort()
                rto = New Timeout(8000)
                Do While (ComportIsUsed = True)
                    If rto.Expired Then Exit Do
                    Application.DoEvents()
                Loop
                SyncLock Me
                    ComPortStatusOK = ComportIsUsed
                    If ComportIsUsed = False Then
                        ComportIsUsed = True
                    End If
                End SyncLock
                If (ComPortStatusOK = False) Then

                    If (Flex.WriteLanguage(INI.GetComSettings(INI_Index), _
                                           CChar(IniFile.StrUnit(INI_Index).sUnitID), IniFile.StrUnit(INI_Index).byUnitAddress, OpenFileDialog1.FileName) = Command.eCode.SUCCESS) Then
                        'Events WriteLanguage : Name + SerialNumber + FileName
                        INI.WriteUserEvt(Now, Var.SystemEvent.write_language, LblResultGName.Text + " " + LblResultSnr.Text + " " + OpenFileDialog1.FileName)
                    End If
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' The flag is cleared on every exit once this handler claimed the port.
            If Not ComPortStatusOK Then ComportIsUsed = False
        End Try

    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click

        Try
            ' Opens the help document for the Flex properties category.
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_Flex)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click

        Try
            ' Closes this form; any work done on close belongs to the form's own closing handlers.
            Me.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each calculation maps to its fixed default unit. For example, dew point, wet bulb and frost
    ''' point give °C, and enthalpy gives kJ/kg. A value not listed in any Case ends the function
    ''' without a Return, so it yields the default value 0 of Command.eUnit.
    ''' </summary>
    Private Function GetCalcUnit(ByVal Calc As Command.eCalculations) As Command.eUnit

        Try

            Select Case Calc

                Case Command.eCalculations.CALC_DEWPOINT_DP, Command.eCalculations.CALC_WETBULB_Tw, Command.eCalculations.CALC_FROSTPOINT_FP

                    Return Command.eUnit.UNIT_C

                Case Command.eCalculations.CALC_ENTHALPY_H

                    Return Command.eUnit.UNIT_kJkg

                Case Command.eCalculations.CALC_SATURATION_PR_Ew, Command.eCalculations.CALC_PARTIAL_PR_E

                    Return Command.eUnit.UNIT_hPA

                Case Command.eCalculations.CALC_CONC_AT_SAT_Dvs, Command.eCalculations.CALC_VAPOR_CONC_Dv

                    Return Command.eUnit.UNIT_gm3

                Case Command.eCalculations.CALC_SPEC_HUMI_Q, Command.eCalculations.CALC_MIXING_RATIO_R

                    Return Command.eUnit.UNIT_gkg

            End Select

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function


    ''' <summary>
    ''' Marking the key as handled drops any character above code 127, as well as TAB, LF and CR,
    ''' before it reaches the default processing.
    ''' </summary>
    Private Sub frmsys_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Try
            If e.KeyChar > Chr(127) Then e.Handled = True
            If e.KeyChar = Chr(&H9) Then e.Handled = True '<TAB>
            If e.KeyChar = Chr(&HA) Then e.Handled = True '<LF>
            If e.KeyChar = Chr(&HD) Then e.Handled = True '<CR>
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for control characters below &amp;H1C (so backspace, &amp;H08, is allowed), for
    ''' digits, and for both decimal separators "." and ",". Any other character returns False, so
    ''' "5" passes and "-" or "e" are rejected.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean

        Try

            ' 0...9 . ,
            If CharCode < Chr(&H1C) Then 'In controls
                CheckNumber = True
            ElseIf (CharCode >= "0" And CharCode <= "9") Then
                CheckNumber = True
            ElseIf (CharCode = ".") Or (CharCode = ",") Then
                CheckNumber = True
            Else
                CheckNumber = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

End Class
