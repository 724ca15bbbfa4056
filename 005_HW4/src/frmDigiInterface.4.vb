' Partial form class behind a device properties dialog. In live mode (Mode 0) the dialog reads the
' device on load, shows the values and writes edits back over the serial port. The shared
' ComportIsUsed flag serialises port access with other users of the port. In any other mode the
' dialog loads a .DAT file into DeviceData and only displays it. DeviceData is the one structure
' that load, save and write all pass to Cmd, so GetProperties is called before each write or save.
' A successful write can also produce a localized text report with a checksum and log user events
' through INI.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

Partial Public Class frmDigiInterface
    Inherits MyBaseForm


    ''' <summary>
    ''' Waits for the port, claims it, sends DeviceData to the unit at Index, and on success mirrors
    ''' each probe's three alert levels into Var.StrMyUnitDB(Index). It returns UNDEFINED when the
    ''' port is still busy after the wait or an exception is thrown. Otherwise it returns the device
    ''' return code.
    ''' </summary>
    Public Function WriteProperties(ByVal Index As Integer) As Protocol.eCODE

        Try

            WriteProperties = Protocol.eCODE.UNDEFINED

            ' The polling loop calls Application.DoEvents so the UI keeps pumping while another
            ' holder finishes. It gives up once the Timeout built with 8000 expires, and the claim
            ' below then decides.
            RequestComPort()
            Dim TO1 As Timeout = New Timeout(8000)
            Do While ComportIsUsed
                If TO1.Expired Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop

            Dim IsUsed As Boolean
            ' Test-and-set under one lock, so only one caller can flip the flag from False to
            ' True. IsUsed = True means someone else still holds the port, and nothing is sent.
            SyncLock Me
                IsUsed = ComportIsUsed
                If Not ComportIsUsed Then
                    ComportIsUsed = True
                End If
            End SyncLock

            If IsUsed = False Then
                ' Runs before the write so DeviceData reflects the form's current controls.
                Call GetProperties()
                Dim ReturnCode As Protocol.eCODE = Cmd.WriteDigiInterface(INI.GetComSettings(Index), IniFile.StrUnit(Index).sUnitID, IniFile.StrUnit(Index).byUnitAddress, DeviceData)
                If ReturnCode = Protocol.eCODE.SUCCESS Then
                    ' ReDim without Preserve discards any old thresholds and leaves exactly two
                    ' entries (indices 0 and 1), which matches the 0 To 1 probe loop below.
                    ReDim Var.StrMyUnitDB(Index).AlarmSettings(1)

                    ' Runs a second time, after the successful write and before DeviceData is
                    ' copied into the unit record.
                    Call GetProperties()

                    For iProbe As Integer = 0 To 1
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Low1 = DeviceData.Probe(iProbe).Alert1Low
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).High1 = DeviceData.Probe(iProbe).Alert1High
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Enable1 = DeviceData.Probe(iProbe).Alert1Enable

                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Low2 = DeviceData.Probe(iProbe).Alert2Low
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).High2 = DeviceData.Probe(iProbe).Alert2High
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Enable2 = DeviceData.Probe(iProbe).Alert2Enable

                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Low3 = DeviceData.Probe(iProbe).Alert3Low
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).High3 = DeviceData.Probe(iProbe).Alert3High
                        Var.StrMyUnitDB(Index).AlarmSettings(iProbe).Enable3 = DeviceData.Probe(iProbe).Alert3Enable
                    Next

                End If

                ' The device code is returned whether the write succeeded or not. The port is
                ' released only in this branch, where it was claimed.
                WriteProperties = ReturnCode

                ComportIsUsed = False
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
            ' Clears the flag so an exception does not leave the port marked as busy.
            ComportIsUsed = False
        End Try

    End Function


    ''' <summary>
    ''' Writes a report of the dialog's current settings to a new numbered file. It then computes a
    ''' checksum, marks the file read-only, optionally opens it in a viewer, and deletes it unless
    ''' keeping reports is enabled. The path and checksum are logged as user events in every case.
    ''' </summary>
    Private Sub makeSysProtokoll()

        Dim filepath As String
        Dim i As Integer
        Dim sw As StreamWriter

        filepath = ""

        Dim TMP_file As String
        Dim TMP_fileType As String
        Dim TMP_allFilePath As String
        Dim TMP_iStr As String
        Dim TMP_CheckSumStr As String
        Dim TMP_OnScreenTitle As String = "__________________________________________________"

        Try
            TMP_file = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"
            ' Only the extension changes with this setting. The content is always the same plain
            ' text written through a StreamWriter.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                TMP_fileType = ".doc"
            Else
                TMP_fileType = ".txt"
            End If

            TMP_allFilePath = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"

            ' Picks the first unused suffix. Example: if "<serial>_CNF_0.txt" and "_1.txt" exist,
            ' the loop stops at i = 2. If every suffix up to 99999 exists, filepath keeps the last
            ' candidate, and the writer below overwrites it.
            For i = 0 To 99999
                ' Str puts a leading space before non-negative numbers (Str(7) is " 7"), so Trim
                ' is needed to get "_7" rather than "_ 7".
                TMP_iStr = Str(i).Trim
                filepath = TMP_allFilePath & TMP_file & "_" & TMP_iStr & TMP_fileType
                If System.IO.File.Exists(filepath) = False Then Exit For
            Next

            ' Append is False, so an existing file at this path is truncated rather than extended.
            sw = New StreamWriter(filepath, False, Encoding.Default)

            ' Headings come from the language file by section and key, so the report is in the UI
            ' language. Each value line pairs an on-screen label's text with its control's text.
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' "Long date" and "Long time" are named formats that follow the current culture.
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format$(Now, "Long date"))
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format$(Now, "Long time"))
            sw.WriteLine(TMP_OnScreenTitle)


            sw.WriteLine(lblHeader1b.Text)

            sw.WriteLine(lblGName.Text & " : " & LblResultGName.Text)
            sw.WriteLine(lblRelease.Text & " : " & LblResultRelease.Text)
            sw.WriteLine(lblSnr.Text & " : " & LblResultSnr.Text)
            sw.WriteLine(lblBText.Text & " : " & txbUsertext.Text)
            sw.WriteLine(lblConnectNr.Text & " : " & lblConnectNr_result.Text)
            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(Lbl1kHaeder.Text)
            sw.WriteLine(lbl1k_H.Text & " : " & cmbUnitHumidity.Text)
            sw.WriteLine(lbl1k_T.Text & " : " & cmbUnitTemperature.Text)
            sw.WriteLine(lbl1k_P.Text & " : " & cmbUnitPressure.Text)
            sw.WriteLine(lbl1k_E.Text & " : " & cmbUnitEnthalpie.Text)
            sw.WriteLine(lbl1k_DV.Text & " : " & cmbUnitConcentration.Text)
            sw.WriteLine(lbl1k_DG.Text & " : " & cmbUnitAbsHumi.Text)
            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(Lbl1gTitle.Text)
            ' SelectedItem is an Object. With Option Strict Off, + concatenates it late-bound.
            sw.WriteLine(lbl1gBaud.Text + " : " + cbBaudrate.SelectedItem)
            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(INI.ReadLanguageFile("[form.sys]", "000005") & " 1")

            ' Serial number and version are printed only for ProbeTyp 0. For any other type, the
            ' label is written with an empty value.
            If DeviceStatus.Probe(0).ProbeTyp = 0 Then
                sw.WriteLine(lblSerial1.Text & " : " & DeviceStatus.Probe(0).SerialNumber & " / " & DeviceStatus.Probe(0).Version)
            Else
                sw.WriteLine(lblSerial1.Text & " : ")
            End If
            sw.WriteLine(lblProbeName1.Text & " : " & txbProbeName1.Text)
            sw.WriteLine(lblCalc1.Text & " : " & cbCalc1.SelectedItem)
            sw.WriteLine(lblPressConst1.Text & " : " & txbPressConst1.Text)

            ' A disabled alarm gets one line with text 000030. An enabled one gets text 000029
            ' followed by low, high and hysteresis. The same three probe-1 labels are reused for
            ' the humidity, temperature and calculated alarms.
            If ckbHumiAlarm1.Checked = False Then
                sw.WriteLine(ckbHumiAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbHumiAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm1.Text & " : " & txbHumiLo1.Text)
                sw.WriteLine(lblHiAlarm1.Text & " : " & txbHumiHi1.Text)
                sw.WriteLine(lblHysterese1.Text & " : " & txbHumiHys1.Text)
            End If

            If ckbTempAlarm1.Checked = False Then
                sw.WriteLine(ckbTempAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbTempAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm1.Text & " : " & txbTempLo1.Text)
                sw.WriteLine(lblHiAlarm1.Text & " : " & txbTempHi1.Text)
                sw.WriteLine(lblHysterese1.Text & " : " & txbTempHys1.Text)
            End If

            If ckbCalcAlarm1.Checked = False Then
                sw.WriteLine(ckbCalcAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbCalcAlarm1.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm1.Text & " : " & txbCalcLo1.Text)
                sw.WriteLine(lblHiAlarm1.Text & " : " & txbCalcHi1.Text)
                sw.WriteLine(lblHysterese1.Text & " : " & txbCalcHys1.Text)
            End If

            sw.WriteLine(TMP_OnScreenTitle)

            ' Probe 2 section mirrors probe 1 with the *2 controls and DeviceStatus.Probe(1).
            sw.WriteLine(INI.ReadLanguageFile("[form.sys]", "000005") & " 2")

            If DeviceStatus.Probe(1).ProbeTyp = 0 Then
                sw.WriteLine(lblSerial2.Text & " : " & DeviceStatus.Probe(1).SerialNumber & " / " & DeviceStatus.Probe(1).Version)
            Else
                sw.WriteLine(lblSerial2.Text & " : ")
            End If

            sw.WriteLine(lblProbeName2.Text & " : " & txbProbeName2.Text)
            sw.WriteLine(lblCalc2.Text & " : " & cbCalc2.SelectedItem)
            sw.WriteLine(lblPressConst2.Text & " : " & txbPressConst2.Text)

            If ckbHumiAlarm2.Checked = False Then
                sw.WriteLine(ckbHumiAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbHumiAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm2.Text & " : " & txbHumiLo2.Text)
                sw.WriteLine(lblHiAlarm2.Text & " : " & txbHumiHi2.Text)
                sw.WriteLine(lblHysterese2.Text & " : " & txbHumiHys2.Text)
            End If

            If ckbTempAlarm2.Checked = False Then
                sw.WriteLine(ckbTempAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbTempAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm2.Text & " : " & txbTempLo2.Text)
                sw.WriteLine(lblHiAlarm2.Text & " : " & txbTempHi2.Text)
                sw.WriteLine(lblHysterese2.Text & " : " & txbTempHys2.Text)
            End If

            If ckbCalcAlarm2.Checked = False Then
                sw.WriteLine(ckbCalcAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            Else
                sw.WriteLine(ckbCalcAlarm2.Text & " : " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                sw.WriteLine(lblLowAlarm2.Text & " : " & txbCalcLo2.Text)
                sw.WriteLine(lblHiAlarm2.Text & " : " & txbCalcHi2.Text)
                sw.WriteLine(lblHysterese2.Text & " : " & txbCalcHys2.Text)
            End If

            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            ' "00" and "00000000" pad with leading zeros, e.g. license ID 5 and serial 1234 print
            ' as "05 00001234".
            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            ' When user control is on, the report names the per-year user event file, whose name
            ' is built from the default event path and the four-digit current year.
            If IniFile.StrHW4Set.bUserControl = True Then
                sw.WriteLine(TMP_OnScreenTitle)
                sw.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            sw.WriteLine(TMP_OnScreenTitle)

            sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' The writer must be closed before the checksum, attributes or viewer touch the file,
            ' so all buffered text is on disk.
            sw.Close()

            ' The checksum string is kept for the user event written at the end.
            TMP_CheckSumStr = INI.AddChkSum(filepath, False)
            Dim oInfo As New FileInfo(filepath)
            If oInfo.Exists Then
                oInfo.Attributes = FileAttributes.ReadOnly
            End If

            ' The viewer is modeless and owned by the main form, so it can outlive this dialog.
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                Dim tmpShowFile As New frmShowTextFile(filepath)
                tmpShowFile.Show()
                tmpShowFile.Owner = frmMain.GetMainRef
            End If

            ' When reports are not to be kept, the file is removed after a one-second pause.
            ' File.Delete throws on a read-only file, so the attribute is reset to Normal first.
            If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                System.Threading.Thread.Sleep(1000)
                If oInfo.Exists Then
                    oInfo.Attributes = FileAttributes.Normal
                End If
                File.Delete(filepath)
            End If

            ' Both events are logged even when the file was just deleted.
            INI.WriteUserEvt(Now, 264, filepath)
            INI.WriteUserEvt(Now, 266, TMP_CheckSumStr)

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
            ' sw is still Nothing if the failure came before the writer was created, hence the
            ' check.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Character filter for numeric input. It returns True for control codes below 28 (e.g.
    ''' backspace, ChrW(8)), for '0'..'9', and for '.' and ','. Anything else, e.g. 'a' or '-',
    ''' returns False, as does an exception, because the result then keeps its default False.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean
        Try

            If CharCode < Microsoft.VisualBasic.ChrW(28) Then
                CheckNumber = True
            ElseIf CharCode >= "0" And CharCode <= "9" Then
                CheckNumber = True
            ElseIf CharCode = "." Or CharCode = "," Then
                CheckNumber = True
            Else
                CheckNumber = False
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Mode 0 reads the live unit at INI_Index and offers Retry/Cancel until the read succeeds or
    ''' the user cancels. Any other mode loads Data_Filename, and a failed load closes the dialog
    ''' after a message.
    ''' </summary>
    Private Sub frmsys_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim bFct As Boolean
            Dim MsgBoxSelect As MsgBoxResult

            If Mode = 0 Then

                ' The loop ends on a successful read or on Cancel. After a success MsgBoxSelect is
                ' either still its default or Retry, never Cancel, so the form stays open.
                Do
                    Me.Cursor = Cursors.WaitCursor
                    bFct = ReadProperties(INI_Index)
                    Me.Cursor = Cursors.Default
                    If bFct Then
                        ' The title combines the device name, user text and serial number read
                        ' from the unit.
                        Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " & DeviceStatus.DeviceName & " / " & DeviceData.Usertext & " / " & DeviceStatus.SerialNumber
                        ShowProperties()
                    Else
                        MsgBoxSelect = MsgBox(INI.ReadLanguageFile("[form.Flex]", "000066"), MsgBoxStyle.RetryCancel, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    End If

                Loop Until MsgBoxSelect = MsgBoxResult.Cancel Or bFct

                If MsgBoxSelect = MsgBoxResult.Cancel Then
                    Me.Close()
                End If

            Else

                bFct = Cmd.LoadDigiInterface(Data_Filename, DeviceData)

                If bFct Then
                    ''pfad nach dateiname
                    Dim strName As String = IO.Path.GetFileName(Data_Filename)
                    ' Only the file name, not the full path, goes into the title.
                    Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " & strName
                    ShowProperties()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    Me.Close()
                End If

            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Hides every panel and both probe group boxes, then shows the one whose localized caption
    ''' equals the node text. A node matching no caption leaves everything hidden. The two probe
    ''' nodes share Panel1h and differ only in which group box is shown. Their text must be the key
    ''' 00004 plus " 1" or " 2".
    ''' </summary>
    Private Sub trvSYS_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvSYS.AfterSelect
        Try

            Panel1b.Visible = False
            Panel1g.Visible = False
            Panel1h.Visible = False
            Panel1h0.Visible = False
            Panel1k.Visible = False
            gbProbe1.Visible = False
            gbProbe2.Visible = False

            If (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000001")) Then
                Panel1b.Visible = True
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000002")) Then
                Panel1k.Visible = True
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000003")) Then
                Panel1h.Visible = True
                ' The shared panel's title follows whichever node opened it.
                Lbl1h_Title.Text = e.Node.Text
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "00004") & " 1") Then
                Panel1h.Visible = True
                gbProbe1.Visible = True
                Lbl1h_Title.Text = e.Node.Text
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "00004") & " 2") Then
                Panel1h.Visible = True
                gbProbe2.Visible = True
                Lbl1h_Title.Text = e.Node.Text
            ElseIf (e.Node.Text = INI.ReadLanguageFile("[form.Flex]", "000010")) Then
                Panel1g.Visible = True
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' In Mode 0, a locked device is refused with a message. Otherwise the form is written to the
    ''' unit, and only on SUCCESS is the result logged, the baud rate and user text stored for the
    ''' unit, the report produced and the dialog closed. On failure a red message appears and the
    ''' dialog stays open for another try. In file mode OK just closes without writing.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Try

            If Mode = 0 Then
                If DeviceLock = True Then
                    MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000025"))
                    Exit Sub
                End If

                lblInfoProg.Visible = False
                StatusBarPanel1.Text = INI.ReadLanguageFile("[form.sys]", "000024")
                ' Lets the status text repaint before WriteProperties blocks the UI thread.
                Application.DoEvents()

                If (WriteProperties(INI_Index) = Protocol.eCODE.SUCCESS) Then
                    INI.WriteUserEvt(Now, 267, LblResultGName.Text & " " & LblResultSnr.Text)

                    ' SelectedIndex is -1 when nothing is selected, and the stored baud rate is
                    ' then left unchanged.
                    If cbBaudrate.SelectedIndex >= 0 Then
                        IniFile.StrUnit(INI_Index).sUnitBaudrate = cbBaudrate.SelectedItem
                    End If

                    ' The report is made if either showing or keeping it is enabled.
                    If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                        Call makeSysProtokoll()
                    End If
                    ' These two assignments run before Close, so the closing handler and whatever
                    ' reads refeshTreeView see the new state.
                    refeshTreeView = True
                    IniFile.StrUnit(INI_Index).sUnitsName = txbUsertext.Text

                    Me.Close()
                Else
                    lblInfoProg.Text = INI.ReadLanguageFile("[form.sys]", "000038")
                    lblInfoProg.ForeColor = Color.Red
                    lblInfoProg.Visible = True
                End If
            Else
                Me.Close()
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every close path (OK, Cancel, menu, failed load), so LastFocusTreeView is set each
    ''' time the dialog goes away.
    ''' </summary>
    Private Sub frmsys_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            LastFocusTreeView = True

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a .DAT file into DeviceData and redisplays it. A failed load shows a message but
    ''' leaves the dialog open with its previous contents.
    ''' </summary>
    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click

        Dim PathFile As String
        Dim Filter As String

        Try

            ' The filter alternates description and pattern separated by '|', giving two entries:
            ' *.DAT and all files.
            Filter = INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"


            OpenFileDialog1.Title = INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.Filter = Filter
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                If Cmd.LoadDigiInterface(OpenFileDialog1.FileName, DeviceData) = True Then
                    ''pfad nach dateiname
                    PathFile = IO.Path.GetFileName(OpenFileDialog1.FileName)
                    Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " & PathFile
                    ShowProperties()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.Flex]", "000067"))
                End If
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the current form values to a .DAT file. GetProperties runs first so DeviceData holds
    ''' the edited values, and a saved file is then marked read-only.
    ''' </summary>
    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click

        Dim Filter As String

        Try

            Filter = INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            SaveFileDialog1.Filter = Filter
            SaveFileDialog1.Title = INI.ReadLanguageFile("[form.sys]", "000029")
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                Call GetProperties()
                If Cmd.SaveDigiInterface(SaveFileDialog1.FileName, DeviceData) Then
                    Dim objStreamFile As New FileInfo(SaveFileDialog1.FileName)
                    If objStreamFile.Exists Then
                        objStreamFile.Attributes = FileAttributes.ReadOnly
                    End If
                End If
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click

        Try
            Dim formabout As frmabout = New frmabout
            formabout.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            formabout.Dispose()

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Asks for a new network address, checks it is 0..63, and reprograms the unit only if no
    ''' instrument already answers at that address. On success it logs the change and updates the
    ''' stored address and the label.
    ''' </summary>
    Private Sub LLbl_newAdr_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl_newAdr.LinkClicked

        Dim str As String
        Dim byAdr As Byte
        Dim RegEx As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
        Dim PortTaken As Boolean = False

        Try

            ' InputBox returns "" on Cancel, and the str > "" test then skips all further work.
            str = InputBox(INI.ReadLanguageFile("[form.sys1b]", "000013") & " [0..63]", INI.ReadLanguageFile("[form.sys1b]", "000014"))
            Application.DoEvents()

            If str > "" Then
                ' The pattern allows one or two digits, and Val rejects 64..99. Example: "7"
                ' passes, "64" and "100" beep, and so does "-1" or "7a".
                If RegEx.IsMatch(str) = False Or Val(str) > 63 Then
                    Beep()
                Else
                    byAdr = CByte(Val(str))
                    ' Same wait-then-claim sequence as WriteProperties. PortTaken records a
                    ' successful claim so Finally releases only a port this handler owns.
                    RequestComPort()
                    Dim TO1 As Timeout = New Timeout(8000)
                    Do While ComportIsUsed
                        If TO1.Expired Then
                            Exit Do
                        End If
                        Application.DoEvents()
                    Loop

                    Dim IsUsed As Boolean
                    SyncLock Me
                        IsUsed = ComportIsUsed
                        If Not ComportIsUsed Then
                            ComportIsUsed = True
                        End If
                    End SyncLock

                    If IsUsed = False Then
                        PortTaken = True

                        Dim TmpCmSetting As Protocol.tsCommSettings = INI.GetComSettings(INI_Index)
                        ' MasterOnly is changed on a local copy of the settings, so the stored
                        ' unit settings are not affected.
                        TmpCmSetting.MasterOnly = False

                        Dim tsDummy As Command.tsInstrument

                        ' A successful detect means another instrument already uses byAdr. The
                        ' user is told, and nothing is reprogrammed.
                        If Cmd.DetectInstrument(TmpCmSetting, IniFile.StrUnit(INI_Index).sUnitID, byAdr, tsDummy) = Protocol.eCODE.SUCCESS Then
                            MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000015"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[HW4.Global]", "000003"))

                        Else
                            ' The unit is addressed by its current address and the serial shown on
                            ' the form, and told to take byAdr.
                            If Cmd.ProgramNetAddress(TmpCmSetting, IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, LblResultSnr.Text, byAdr) = Protocol.eCODE.SUCCESS Then
                                ' The event text records the old and new address, e.g. "[3->7]"
                                ' followed by device name and serial.
                                INI.WriteUserEvt(Now, 273, "[" & lblConnectNr_result.Text & "->" & Format(byAdr) & "] " & LblResultGName.Text & " " & LblResultSnr.Text)
                                IniFile.StrUnit(INI_Index).byUnitAddress = byAdr
                                ' Assigning a Byte to Text relies on Option Strict Off's implicit
                                ' conversion.
                                lblConnectNr_result.Text = byAdr
                            End If
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Runs on every exit from the Try. The port is released only if this handler took it.
            If PortTaken Then ComportIsUsed = False
        End Try

    End Sub

    ''' <summary>
    ''' Sets every unit combo except humidity to its first entry. The English link below sets the
    ''' same five to index 1, so both rely on each combo listing its entries in the same order.
    ''' </summary>
    Private Sub LLbl1kUnitMetrish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitMetrish.LinkClicked

        Try

            cmbUnitTemperature.SelectedIndex = 0
            cmbUnitPressure.SelectedIndex = 0
            cmbUnitEnthalpie.SelectedIndex = 0
            cmbUnitAbsHumi.SelectedIndex = 0
            cmbUnitConcentration.SelectedIndex = 0

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub LLbl1kUnitEnglish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitEnglish.LinkClicked

        Try

            cmbUnitTemperature.SelectedIndex = 1
            cmbUnitPressure.SelectedIndex = 1
            cmbUnitEnthalpie.SelectedIndex = 1

            cmbUnitAbsHumi.SelectedIndex = 1
            cmbUnitConcentration.SelectedIndex = 1

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click

        Try
            ' Opens the help page for this dialog's category.
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroClipDI)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click

        Try
            Me.Close()
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
