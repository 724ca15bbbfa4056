' Handles the HM77 properties form's menu and link actions: firmware updates for the device and
' for a board reached through a temporary HygroClip connection, serial-number changes, sensor and
' heater tests, clock setting and protocol display. Both update paths follow one sequence:
' write-protection check, confirmation, file choice, validation by extension, flashing, then
' stamping the device's FDA record with the current time and license number. Each read and write
' of that record is retried once after a 2 s pause. A recursive walk over the form's controls
' wires every edit control to one handler that marks the data as changed. Small nested classes
' pair a display name with a device enum or byte value.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.IO
Imports System.ComponentModel

Imports IxlaVia
Imports IxlaVia.AsciiProtocol

Partial Public Class frmHM77
    Inherits MyBaseForm

    ''' <summary>
    ''' Only a Yes answer to the confirmation continues; No and Cancel both return. The extension
    ''' picks the validator: .hex names must start with the device name, .rof files are checked
    ''' through their container fields, and any other extension leaves isCheckOk False, so nothing
    ''' is flashed.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmUpdate.Click
        Dim fdlg As New OpenFileDialog

        Try
            If Not CheckWriteProtection() Then
                Exit Sub
            End If

            If MsgBox(LNG("$201Warnung"), MsgBoxStyle.YesNoCancel, LNG("$202Update")) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            fdlg.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"

            ' An empty stored properties directory falls back to the default system-file path as
            ' the dialog's start folder.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                fdlg.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                fdlg.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If fdlg.ShowDialog <> DialogResult.OK Then Exit Sub

            Dim sFilename As String
            ' Keeps only the file name.
            sFilename = Path.GetFileName(fdlg.FileName)

            Dim strExtension As String = Path.GetExtension(sFilename)
            Dim isCheckOk As Boolean = False
            ' ToLower makes the extension match case-insensitive, so "FW.HEX" and "fw.hex" take
            ' the same branch.
            If strExtension.ToLower.Equals(".hex") Then
                isCheckOk = checkHexFile(fdlg.FileName)
            ElseIf strExtension.ToLower.Equals(".rof") Then
                isCheckOk = checkRofFile(fdlg.FileName)
            End If

            If isCheckOk = False Then Exit Sub


            lblStatus.Text = LNG("$059Erase..")
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            ' After a successful flash, the 2 s pause gives the device time before the FDA record
            ' is read, and a failed read is tried once more after another 2 s. If both reads fail,
            ' the record is not stamped and the flow still goes on to the labels and the finished
            ' status.
            If Device.FirmwareUpdate(fdlg.FileName) Then
                System.Threading.Thread.Sleep(2000)
                Dim fdaInfo As HM77.HM77FDAInfo = Device.FDAInfo
                Dim readResult As eCODE
                readResult = Device.Read(fdaInfo)
                If readResult <> eCODE.SUCCESS Then
                    System.Threading.Thread.Sleep(2000)
                    readResult = Device.Read(fdaInfo)
                End If
                If readResult = eCODE.SUCCESS Then
                    ' The record is stamped with the current local time and the license serial
                    ' number before it is written back.
                    fdaInfo.UpdateDate = Now()
                    fdaInfo.UpdateID = IniFile.StrLiscense.lLiscenseSNR
                    ' A failed write is repeated once after 2 s. If the repeat fails too, the
                    ' labels are left as they are and the status shows the error.
                    If Device.Write(fdaInfo) <> eCODE.SUCCESS Then
                        System.Threading.Thread.Sleep(2000)
                        If Device.Write(fdaInfo) <> eCODE.SUCCESS Then
                            lblStatus.Text = LNG("$061Error")
                            INI.WriteUserEvt(Now, eUserEventType.SOFTWAREUPDATE, String.Format("{0} {1} {2}", Device.MFG.DeviceName, Device.MFG.SerialNumber, sFilename))
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                End If

                ' These labels read from Device.FDAInfo. The ID is zero-padded to eight digits, so
                ' 1234 shows as "00001234".
                lblFWUpdDate.Text = String.Format("{0} {1}", Device.FDAInfo.UpdateDate.ToShortDateString, Device.FDAInfo.UpdateDate.ToShortTimeString)
                lblFWUpdID.Text = Format(Device.FDAInfo.UpdateID, "00000000")

                ' The version label is refreshed only when the measurement read succeeds;
                ' otherwise it keeps its old text.
                If Device.Read(Device.Measure) = eCODE.SUCCESS Then lblDeviceVersionData.Text = Device.Measure.Version

                lblStatus.Text = LNG("$060Update beendet")
                ' The update is logged as a user event with device name, serial number and file
                ' name. The same event is also written when the final FDA write fails.
                INI.WriteUserEvt(Now, eUserEventType.SOFTWAREUPDATE, String.Format("{0} {1} {2}", Device.MFG.DeviceName, Device.MFG.SerialNumber, sFilename))
            Else
                ' A failed flash hides the progress bar and leaves the FDA labels untouched.
                lblStatus.Text = LNG("$061Error")
                pbProgress.Visible = False
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as tsmUpdate_Click, but .hex names must start with "HM4_ROPCB_".
    ''' The flash goes through a temporary HygroClip object built on the main device's port type,
    ''' address and slave, with CommViaHCC set. The FDA record is still read, stamped and written
    ''' through the main Device, and the version label is not refreshed.
    ''' </summary>
    Private Sub tsmUpdateRoPCB_Click(sender As Object, e As EventArgs) Handles tsmUpdateRoPCB.Click
        Dim fdlg As New OpenFileDialog

        Try
            If Not CheckWriteProtection() Then
                Exit Sub
            End If

            If MsgBox(LNG("$201Warnung"), MsgBoxStyle.YesNoCancel, LNG("$202Update")) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            fdlg.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                fdlg.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                fdlg.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If fdlg.ShowDialog <> DialogResult.OK Then Exit Sub

            Dim sFilename As String
            sFilename = Path.GetFileName(fdlg.FileName)

            Dim strExtension As String = Path.GetExtension(sFilename)
            Dim isCheckOk As Boolean = False
            If strExtension.ToLower.Equals(".hex") Then
                isCheckOk = checkHexFileForROPCB(fdlg.FileName)
            ElseIf strExtension.ToLower.Equals(".rof") Then
                isCheckOk = checkRofFile(fdlg.FileName)
            End If

            If isCheckOk = False Then Exit Sub

            lblStatus.Text = LNG("$059Erase..")
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()

            Dim tempDevice As DeviceBase = New HygroClip(Device.PortType, Device.PortAddress, " "c, 99, Device.Slave)
            tempDevice.CommViaHCC = True
            ' Progress events from the temporary device go to this form's WriteDataProgress
            ' handler.
            AddHandler tempDevice.WriteDataProgress, AddressOf WriteDataProgress

            If tempDevice.FirmwareUpdate(fdlg.FileName) Then
                System.Threading.Thread.Sleep(2000)
                Dim fdaInfo As HM77.HM77FDAInfo = Device.FDAInfo
                Dim readResult As eCODE
                readResult = Device.Read(fdaInfo)
                If readResult <> eCODE.SUCCESS Then
                    System.Threading.Thread.Sleep(2000)
                    readResult = Device.Read(fdaInfo)
                End If
                If readResult = eCODE.SUCCESS Then
                    fdaInfo.UpdateDate = Now()
                    fdaInfo.UpdateID = IniFile.StrLiscense.lLiscenseSNR
                    If Device.Write(fdaInfo) <> eCODE.SUCCESS Then
                        System.Threading.Thread.Sleep(2000)
                        If Device.Write(fdaInfo) <> eCODE.SUCCESS Then
                            lblStatus.Text = LNG("$061Error")
                            INI.WriteUserEvt(Now, eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & sFilename)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                End If
                ' Unlike the main update path, the date label here reads from the local fdaInfo
                ' variable.
                lblFWUpdDate.Text = String.Format("{0} {1}", fdaInfo.UpdateDate.ToShortDateString, fdaInfo.UpdateDate.ToShortTimeString)
                lblFWUpdID.Text = Format(Device.FDAInfo.UpdateID, "00000000")

                lblStatus.Text = LNG("$060Update beendet")
                INI.WriteUserEvt(Now, eUserEventType.SOFTWAREUPDATE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & sFilename)
            Else
                lblStatus.Text = LNG("$061Error")
                pbProgress.Visible = False
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and attaches HandleControlChange to each editing
    ''' control's change event. Only the listed container types are descended; other controls such
    ''' as buttons and labels, and containers of other types, get no handler. Reassigning the
    ''' TempControl parameter inside the loop does not disturb the enumeration, because For Each
    ''' evaluates the Controls collection once at the start.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        Dim myControl As Control
        For Each myControl In TempControl.Controls
            TempControl = myControl
            If TypeOf TempControl Is TextBox Or TypeOf TempControl Is MaskedTextBox Or TypeOf TempControl Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf TempControl Is ComboBox Then
                Call AddSpecialHandlerComboBox(TempControl)
            ElseIf TypeOf TempControl Is CheckBox Then
                Call AddSpecialHandlerCheckBox(TempControl)
            ElseIf TypeOf TempControl Is RadioButton Then
                Call AddSpecialHandlerRadioButton(TempControl)
            ElseIf TypeOf TempControl Is NumericUpDown Then
                Call AddSpecialHandlerNumericUpDown(TempControl)
            ElseIf TypeOf TempControl Is DateTimePicker Then
                Call AddSpecialHandlerDateTimePicker(TempControl)
            ElseIf TypeOf TempControl Is Panel Or TypeOf TempControl Is GroupBox Or
                TypeOf TempControl Is TabControl Or TypeOf TempControl Is TabPage Or
                TypeOf TempControl Is SplitContainer Or TypeOf TempControl Is FlowLayoutPanel Or
                TypeOf TempControl Is TableLayoutPanel Then
                Call AddHandlerToControls(TempControl)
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
    ''' Any edit marks the form's data as changed. The adopt button is enabled only if the current
    ''' user holds the WriteToDevice right; for a user without it, edits still mark the data but the
    ''' button stays disabled.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
    End Sub

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Dim myprotokolt As String, fs As frmShowTextFile

        Try
            ' The generated text opens in a separate non-modal window owned by the main form. An
            ' empty or Nothing result compares not greater than "", so no window opens.
            myprotokolt = GenerateProtocoll(False)
            If myprotokolt > "" Then
                fs = New frmShowTextFile(myprotokolt)
                fs.Show()
                fs.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
        ' The input must be one to eight digits. It is left-padded to eight and prefixed with
        ' "00", so "1234" becomes "0000001234", ten characters in all.
        Dim sNR As String, myRegEx As New Regex("^[0-9]{1,8}$")

        Try

            sNR = InputBox(LNG("$230Serienummer eingeben (10 Zeichen)") & vbNewLine & LNG("$231Vorsicht, Garantieverlust"))
            If sNR = "" Then Exit Sub

            If Not myRegEx.IsMatch(sNR) Then
                MsgBox(LNG("$232ungültige Serienummer (Muss aus 10 Zeichen bestehen)"))
                Exit Sub
            End If

            sNR = "00" & sNR.PadLeft(8, "0"c).Substring(0, 8)

            Device.MFG.SerialNumber = sNR
            Device.MFG.WriteMode = HM77.HM77MFG.eWriteMode.WRITE_SERIALNUMBER
            If Device.Write(Device.MFG) = eCODE.SUCCESS Then
                MsgBox(LNG("$233Neue Serienummer geschrieben") & sNR & ")")
                ' On success the new number is stored in the unit's ini entry and shown, then a
                ' SoftwareInit test command is sent, and its result is not checked.
                IniFile.StrUnit(INI_Index).sUnitSerialNumber = sNR
                lblDeviceSerialData.Text = sNR

                Device.TestData.Test = HM77.DeviceTest.eTest.SoftwareInit
                Device.TestCommand(Device.TestData)
            Else
                ' On failure the ini entry and label keep the old number, while
                ' Device.MFG.SerialNumber already holds the new value.
                MsgBox(LNG("$234Kommunikationsfehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelp.Click
        Call Hw4Help.ShowDocument(Hw4Help.Category.Properties_HM77)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        Dim frmNew As New frmabout
        frmNew.ShowDialog()
        frmNew.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the form with Cancel only when BindingValid is False; otherwise this handler does
    ''' nothing.
    ''' </summary>
    Private Sub btnCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        If Not BindingValid Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The status test runs on a BackgroundWorker while this handler fills ProgressBar1 on the
        ' UI thread in up to 51 steps of 500 ms, stopping early once Maximum is reached. Because
        ' the worker was started from the UI thread, its completion handler runs only after this
        ' handler returns, so the verdict appears after the bar loop ends.
        Dim worker As New BackgroundWorker

        Try
            AddHandler worker.DoWork, AddressOf progressWorker_DoWork
            AddHandler worker.RunWorkerCompleted, AddressOf progressWorker_RunWorkerCompleted

            worker.RunWorkerAsync(worker)

            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
            lblSensorStatus.Visible = False

            Me.Cursor = Cursors.WaitCursor

            For value As Integer = 0 To 50
                If ProgressBar1.Value < ProgressBar1.Maximum Then
                    Thread.Sleep(500)
                    ProgressBar1.Value += 1
                    ProgressBar1.Refresh()
                End If
            Next

            LinkLabel2.Visible = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub progressWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        ' Runs on the worker thread. On success e.Result is the test's Result value; on failure it
        ' is the integer 255, which the completion handler treats as an aborted check.
        Dim worker As BackgroundWorker = e.Argument

        '  Start test for device
        With Device.TestData
            .Test = HM77.DeviceTest.eTest.ReadStatusValues
            .Parameter = ""
        End With
        If Device.TestCommand(Device.TestData) = eCODE.SUCCESS Then
            e.Result = Device.TestData.Result
        Else
            e.Result = 255
        End If
    End Sub

    Private Sub progressWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim Result As Integer = 255

        ' Only a String array result is parsed; the integer 255 from a failed command fails this
        ' type check and leaves Result at 255. The first entry is read with Val, so "35" gives 35,
        ' and 35 / 10 = 3.5 is compared with the number in TextBox17. With 4 in the box, the
        ' sensor is rated good; an empty box reads as 0 through Val.
        If TypeOf e.Result Is String() Then
            Dim resultValues As String() = CType(e.Result, String())
            If resultValues.Length > 0 Then Result = CInt(Val(resultValues(0)))
        End If

        If Result = 255 Then
            lblSensorStatus.Text = "Sensor check aborted. Please try again."
        ElseIf Result / 10 <= Val(TextBox17.Text) Then
            lblSensorStatus.Text = LNG("$329Gut")
        Else
            lblSensorStatus.Text = LNG("$330Schlecht")
        End If

        ProgressBar1.Visible = False
        lblSensorStatus.Visible = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The status is read first, and the heater test is refused when VccVoltage is below 15000.
        ' The parameter joins TextBox11 and TextBox10 with semicolons and a trailing one, for
        ' example "30;5;". A failed status read and a failed command show the same error message.
        If Device.Read(Device.StatusInfo) = eCODE.SUCCESS Then
            If Device.StatusInfo.VccVoltage < 15000 Then
                MsgBox(LNG("$309Nichtmöglich"), MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                Device.TestData.Test = HM77.DeviceTest.eTest.SetHeater
                Device.TestData.Parameter = TextBox11.Text & ";" & TextBox10.Text & ";"

                If Device.TestCommand(Device.TestData) = eCODE.SUCCESS Then
                    MsgBox(LNG("$353gestartet"), MsgBoxStyle.Information)
                Else
                    MsgBox(LNG("$234Fehler"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        Else
            MsgBox(LNG("$234Fehler"), MsgBoxStyle.Critical)
            Exit Sub
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The help label follows Device.Properties.HeatInterval rather than the combo's selected
        ' item, and it is skipped while Device is Nothing.
        If Device IsNot Nothing Then
            Me.ShowIntervalHelpLabel(Me.lblHeatInfo, Device.Properties.HeatInterval)
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The clean interval uses its own enum type, so it is compared directly here rather than
        ' through ShowIntervalHelpLabel. Week and Month get help texts, and any other value clears
        ' the label.
        If Not Device Is Nothing Then
            If Device.Properties.CleanInterval = HM77.HM77Properties.eCleanInterval.Week Then
                lblCleanInfo.Text = LNG("$350")
            ElseIf Device.Properties.CleanInterval = HM77.HM77Properties.eCleanInterval.Month Then
                lblCleanInfo.Text = LNG("$351")
            Else
                lblCleanInfo.Text = ""
            End If
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If Device IsNot Nothing Then
            Me.ShowIntervalHelpLabel(Me.lblInfoCheck1, Device.Properties.CheckInterval)
        End If
    End Sub

    ''' <summary>
    ''' Week and Month show their help text; every other interval clears the label.
    ''' </summary>
    Private Sub ShowIntervalHelpLabel(ByVal labelRef As System.Windows.Forms.Label, ByVal selectedInterval As HM77.HM77Properties.eInterval)
        If selectedInterval = HM77.HM77Properties.eInterval.Week Then
            labelRef.Text = LNG("$350")
        ElseIf selectedInterval = HM77.HM77Properties.eInterval.Month Then
            labelRef.Text = LNG("$351")
        Else
            labelRef.Text = ""
        End If
    End Sub

    Private Sub llSetTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetTime.LinkClicked
        ' The first status read confirms that the device answers before a newly constructed
        ' DeviceTimeInfo is written. After a 1 s pause the status is read again and rebound, so
        ' the form shows the device's new clock, and a TIMECHANGE user event is logged.
        Dim DeviceTime As New HM77.DeviceTimeInfo()
        Try

            If Not CheckWriteProtection() Then Exit Sub

            If Device.Read(Device.StatusInfo) = eCODE.SUCCESS Then
                If Device.Write(DeviceTime) = eCODE.SUCCESS Then
                    Threading.Thread.Sleep(1000)
                    Device.Read(Device.StatusInfo)
                    Me.StatusInfoBinding.DataSource = Device.StatusInfo
                    INI.WriteUserEvt(Now, eUserEventType.TIMECHANGE, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
                End If
            End If
            ' The progress bar is hidden whether or not the time write succeeded.
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ckbTrend_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ckbTrend.CheckedChanged
        ' Disable the heating controls, when the trend monitoring is active
        pnlHeatContr.Enabled = Not Me.ckbTrend.Checked
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Runs the temperature sensor check synchronously on the UI thread. The label is cleared
        ' and refreshed first, so an old verdict is not shown while the device works. The first
        ' result entry divided by 10 is compared with TextBox24: 42 gives 4.2, rated good when the
        ' box holds 4.2 or more. A value of 255, a failed command or an empty result shows the
        ' aborted text.
        Try
            lblSensorStatusT.Text = ""
            lblSensorStatusT.Refresh()

            '  Start test for temperature sensor
            With Device.TestData
                .Test = HM77.DeviceTest.eTest.SensorCheckTemp
                .Parameter = ""
            End With

            If Device.TestCommand(Device.TestData) = eCODE.SUCCESS AndAlso Device.TestData.Result.Length > 0 Then
                Dim checkResult As Integer = CType(Device.TestData.Result(0), Integer)

                If checkResult = 255 Then
                    lblSensorStatusT.Text = "Sensor check aborted. Please try again."
                ElseIf checkResult / 10 <= Val(TextBox24.Text) Then
                    lblSensorStatusT.Text = LNG("$329Gut")
                Else
                    lblSensorStatusT.Text = LNG("$330Schlecht")
                End If
            Else
                lblSensorStatusT.Text = "Sensor check aborted. Please try again."
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Read-only pair of a display name and an HM77 unit enum value; ByteValue returns the same
    ''' value converted to Byte.
    ''' </summary>
    Private Class Unit
        Private myName As String
        Private myValue As HM77.HM77Properties.eUnit
        Public Sub New(ByVal Name As String, ByVal Value As HM77.HM77Properties.eUnit)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HM77.HM77Properties.eUnit
            Get
                Return myValue
            End Get
        End Property

        Public ReadOnly Property ByteValue() As Byte
            Get
                Return CType(myValue, Byte)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Read-only pair of a display name and an output data-select enum value.
    ''' </summary>
    Private Class OutSelect
        Private myName As String
        Private myValue As HM77.HM77Properties.eDataSelect
        Public Sub New(ByVal Name As String, ByVal Value As HM77.HM77Properties.eDataSelect)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HM77.HM77Properties.eDataSelect
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Read-only pair of a display name and a calculation enum value.
    ''' </summary>
    Private Class Calc
        Private myName As String
        Private myValue As HM77.HM77Properties.eCalculation
        Public Sub New(ByVal Name As String, ByVal Value As HM77.HM77Properties.eCalculation)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HM77.HM77Properties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Read-only pair of a display name and a raw byte value.
    ''' </summary>
    Private Class ByteClass
        Private myName As String
        Private myValue As Byte
        Public Sub New(ByVal Name As String, ByVal Value As Byte)
            myName = Name
            myValue = Value
        End Sub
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

    Partial Private Class Endstufe
        ''' <summary>
        ''' Holds a name and an eEndstufe value, but only the name is exposed as a property.
        ''' </summary>
        Private myName As String
        Private myValue As HM77.HM77Properties.eEndstufe
        Public Sub New(ByVal Name As String, ByVal Value As HM77.HM77Properties.eEndstufe)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
    End Class

#Region "#   F W - Update old LCC hex file checking"

    ''' <summary>
    ''' Every listed container field must be present and MaxLineLenght must be non-zero. The device
    ''' list must contain the device's IDChar followed by its DeviceType. Finally, the device's
    ''' firmware version must be at least MinUpdateVersion. Each rejection sets its own status text.
    ''' </summary>
    Private Function checkRofFile(filePath As String) As Boolean
        Dim fcont As FirmwareContainer
        fcont = FirmwareContainer.LoadFromFile(filePath)

        With fcont
            'check if file is valid
            If .FirmwareData Is Nothing Or .FirmwareFileName Is Nothing Or .FirmwareVersion Is Nothing Or .MinUpdateVersion Is Nothing Or .MaxLineLenght = 0 Or .StartChar Is Nothing Or .ValidDeviceIDs Is Nothing Then
                lblStatus.Text = LNG("$068keine gültige Datei")
                checkRofFile = False
                Exit Function
            End If
        End With

        Dim validIDs As List(Of String)
        ' Splitting on commas, semicolons and spaces turns "A1, A2" into "A1", an empty entry and
        ' "A2", so lists with mixed separators are accepted.
        validIDs = New List(Of String)(fcont.ValidDeviceIDs.Split(New Char() {","c, ";"c, " "c}))
        If Not validIDs.Contains(CStr(Device.MFG.IDChar) + CStr(Device.MFG.DeviceType)) Then
            lblStatus.Text = LNG("$401Firware nicht für diese Gerät")
            checkRofFile = False
            Exit Function
        End If

        Dim devVersion As String
        ' Every "V" and "B" is removed and the string is cut at the first hyphen: "V1.40-B2"
        ' becomes "1.40-2", then "1.40".
        devVersion = Device.Measure.Version.Replace("V", "").Replace("B", "").Split(New Char() {"-"c})(0)

        Dim minDevUpdVersion As String
        minDevUpdVersion = fcont.MinUpdateVersion

        ' A device at 1.40 against a minimum of 1.50 is rejected, while equal versions pass.
        If Tools.GetSingleFromString(devVersion, 0.0F) < Tools.GetSingleFromString(minDevUpdVersion, 100.0F) Then
            lblStatus.Text = LNG("$402keine gültige Datei")
            checkRofFile = False
        Else
            checkRofFile = True
        End If

    End Function

    Private Function checkHexFile(filePath As String) As Boolean
        ' The file name without its folder must begin with the trimmed device name. StartsWith is
        ' case-sensitive here, so with device name "HM77" the file "HM77_fw.hex" passes and
        ' "hm77_fw.hex" does not.
        If Path.GetFileName(filePath).StartsWith(Device.MFG.DeviceName.Trim()) Then
            checkHexFile = True
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
            checkHexFile = False
        End If
    End Function

    Private Function checkHexFileForROPCB(filePath As String) As Boolean
        ' Only names beginning with "HM4_ROPCB_" pass. On a mismatch the status text is set and
        ' the function returns its default value, False.
        If Path.GetFileName(filePath).StartsWith("HM4_ROPCB_") Then
            checkHexFileForROPCB = True
        Else
            lblStatus.Text = LNG("$068keine gültige Datei")
        End If
    End Function

#End Region

End Class
