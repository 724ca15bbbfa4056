' Holds the data structures for a device's configuration, status and manufacturing record, and the
' event handlers of the form that edits them. A .DAT file is loaded into DeviceData by
' Cmd.LoadHygroStat and shown with ShowProperties; saving first pulls the controls back with
' GetProperties and then calls Cmd.SaveHygroStat. Changing the network address and locking the
' device both use the shared serial port the same way: RequestComPort, a bounded wait on
' Var.ComportIsUsed, then a claim under SyncLock. The local ComportLocked flag stays True unless
' this handler made the claim, so Finally releases only a port the handler took itself. The
' remaining handlers set unit presets, filter keystrokes and keep paired controls in step.
Imports System.Threading

Imports HW4.Tools
Imports HW4.Protocol
Imports System.Text.RegularExpressions
Imports RoChart


Partial Public Class frmHygroStat
    Inherits MyBaseForm

    'Die Form kann im Editmode oder im Liveview angezeigt werden.
    Private Enum ePropertyMode
        Online
        Offline
    End Enum

    ''' <summary>
    ''' Timing entry carried in tsIM_Config.ActTime; OnTime and OffTime are signed 16-bit, so values
    ''' above 32767 cannot be stored.
    ''' </summary>
    Public Structure tsActTime
        Dim OnTime As Int16
        Dim OffTime As Int16
        Dim OnOff As Byte
    End Structure

    ''' <summary>
    ''' InterfaceType is read by the baud rate handler, which treats any value beginning with
    ''' "Ethernet" as a network device.
    ''' </summary>
    Public Structure tsHygroStatStatus
        Public SerialNumber As String
        Public ID As Char
        Public DeviceName As String
        Public Version As String
        Public Address As Byte
        Public InterfaceType As String
    End Structure


#Region "IM_CONFIG"
    ''' <summary>
    ''' Full device configuration as the form edits it; Unit, Uart, Probe and Display hold the
    ''' nested groups declared below.
    ''' </summary>
    Public Structure tsIM_Config
        Public Adress As Byte
        Public ID As Char
        Public UserText As String

        Public Out1 As Byte
        Public Out2 As Byte
        Public Relais1 As Byte
        Public Relais2 As Byte

        Public Val1 As Single
        Public Val2 As Single

        Public Hys1H As Single
        Public Hys1L As Single
        Public Hys2H As Single
        Public Hys2L As Single

        Public SNR As String

        Public ActTime As tsActTime
        Public Unit As tsIM_Unit
        Public Uart As tsIM_Uart
        Public Probe As tsIM_Probe
        Public Display As tsIM_Disp
        Public FWVersion As String
        Public TimeDate As Date

        Public LockStatus As Boolean

    End Structure

    Public Structure tsIM_Unit
        Public T As Byte
        Public H As Byte
        Public HSigns As String
        Public Preas As Byte
        Public Enth As Byte
        Public DpV As Byte
        Public DpG As Byte
    End Structure

    ''' <summary>
    ''' Baud holds an index rather than a rate; the baud rate handler treats the value 4 as 115200.
    ''' </summary>
    Public Structure tsIM_Uart
        Public Baud As Byte
        Public Bit As Byte
        Public StopBit As Byte
        Public Parity As Byte
    End Structure

    Public Structure tsIM_Probe
        Public Name As String
        Public Calc As Byte
        Public PreasConst As Single

        Public AlertHumi As Boolean
        Public AlertTemp As Boolean
        Public AlertCalc As Boolean

        Public AlertHDown As Single
        Public AlertHUp As Single
        Public AlertHHys As Single

        Public AlertTDown As Single
        Public AlertTUp As Single
        Public AlertTHys As Single

        Public AlertCDown As Single
        Public AlertCUp As Single
        Public AlertCHys As Single

        Public SNR As Integer
        Public [Version] As String
        Public AdjustID As Integer
        Public ScaleID As Integer
        Public AdjustDate As Date
        Public ScaleDate As Date

        Public Typ As Byte

    End Structure

    Public Structure tsIM_Disp
        Public Contrast As Byte
        Public Value_Mode As Byte
        Public Accurancy As Byte
        Public Modus As Byte
        Public DateMode As Byte
        Public DateSign As Byte
        Public Trend As Byte
    End Structure
#End Region

#Region "IM CNF_MFG"
    ''' <summary>
    ''' ProgDate and ProdDate are held as Long numbers, not as Date values.
    ''' </summary>
    Public Structure tsIM_MFG 'aus dem EEProm
        Public ID_CHAR As String
        Public ID_NUM As Byte 'Klassen ID
        Public SNR As String 'DeviceNummer Wichtig
        Public NAME As String
        Public ProgDate As Long
        Public ProdDate As Long
        Public FileName As String
    End Structure
#End Region


#Region "Device Variable"

#End Region

    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Dim Filename, Displayname As String
        Try
            ' The filter is made of pairs of the form "text|pattern", so the dialog offers *.DAT
            ' first and then all files.
            Filename = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.Filter = Filename
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' LoadHygroStat fills DeviceData; only on success are the title and the controls
                ' refreshed, and on failure the controls keep their previous values.
                If Cmd.LoadHygroStat(OpenFileDialog1.FileName, DeviceData) Then
                    ' The title shows only the file name, without its folder.
                    Displayname = IO.Path.GetFileName(OpenFileDialog1.FileName)
                    Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015") & " / " & Displayname
                    ShowProperties()
                Else
                    MsgBox(Var.INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.Flex]", "000067"))
                End If
            End If

        Catch ex As Exception
            ' Errors are only written to the event log, so the user sees nothing when loading
            ' fails this way.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        Dim Filename As String
        Try
            Filename = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            SaveFileDialog1.Filter = Filename
            SaveFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys]", "000029")
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Must run before saving so that edits made in the controls reach DeviceData;
                ' without it the file would hold the last loaded values.
                GetProperties()
                If Cmd.SaveHygroStat(SaveFileDialog1.FileName, DeviceData) Then
                    Dim CheckFile As IO.FileInfo
                    CheckFile = New IO.FileInfo(SaveFileDialog1.FileName)
                    If CheckFile.Exists Then
                        ' Assigning Attributes replaces all flags, so after a successful save the
                        ' file is left with only ReadOnly set.
                        CheckFile.Attributes = IO.FileAttributes.ReadOnly
                    End If
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try
            Dim Instance_frmabout As New frmabout

            Instance_frmabout.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            Instance_frmabout.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LLbl_newAdr_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl_newAdr.LinkClicked
        Dim insAddr As String
        Dim tmpAddr As Byte
        Dim ComportLocked As Boolean = True

        ' Accepts only one or two decimal digits, e.g. "7" or "63"; text such as "-1", " 5" or
        ' "064" is rejected.
        Dim StrPattern As New Regex("^[0-9]{1,2}$")

        Try
            ' A locked device cannot have its address changed, so the handler stops before asking
            ' for a value.
            If DeviceLock Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            End If

            insAddr = InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000013") & " [0..63]", Var.INI.ReadLanguageFile("[form.sys1b]", "000014"))
            Application.DoEvents()
            ' An empty answer, including Cancel, skips everything below.
            If insAddr > "" Then
                ' Example: "64" matches the pattern but Val gives 64, which is above 63, so it
                ' beeps; "6a" fails the pattern. Or evaluates both sides, and Val on bad text does
                ' not throw.
                If Not StrPattern.IsMatch(insAddr) Or Val(insAddr) > 63 Then
                    Beep()
                Else
                    tmpAddr = Val(insAddr)
                    'ComPort holen
                    RequestComPort()
                    ' The loop polls Var.ComportIsUsed and pumps messages so the UI and the
                    ' current port holder keep running; when the timeout expires it exits even if
                    ' the port is still busy.
                    Dim timeout As New Timeout(8000)

                    While Var.ComportIsUsed
                        If timeout.Expired Then
                            Exit While
                        End If
                        Application.DoEvents()
                    End While

                    ' Test and set under the lock: ComportLocked records whether the port was
                    ' still busy, and if it was, nothing is sent and no message is shown.
                    SyncLock Me
                        ComportLocked = Var.ComportIsUsed
                        If Not Var.ComportIsUsed Then
                            Var.ComportIsUsed = True
                        End If
                    End SyncLock

                    If Not ComportLocked Then

                        Dim CommSettings As tsCommSettings
                        CommSettings = Var.INI.GetComSettings(INI_Index)
                        CommSettings.MasterOnly = False

                        Dim TmpInstrument As Command.tsInstrument
                        TmpInstrument = New Command.tsInstrument
                        ' A device that already answers at the target address blocks the change;
                        ' the user is told, and nothing is programmed, so two devices never share
                        ' an address.
                        If Cmd.DetectInstrument(CommSettings, IniFile.StrUnit(INI_Index).sUnitID, tmpAddr, TmpInstrument) = Command.eCode.SUCCESS Then
                            MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000015"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[HW4.Global]", "000003"))
                        Else
                            ' The device is addressed by its current address together with the
                            ' serial number shown in LblResultSnr, so that label must belong to
                            ' the connected device.
                            If Cmd.ProgramNetAddress(CommSettings, IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, LblResultSnr.Text, tmpAddr) = Command.eCode.SUCCESS Then
                                ' Logs user event 273 with the old and new address, e.g. "[5->12]
                                ' name serial". The INI entry and the label are updated only after
                                ' the device confirms.
                                Var.INI.WriteUserEvt(Now(), 273, "[" & lblConnectNr_result.Text & "->" & Format(tmpAddr) & "] " & LblResultGName.Text & " " & LblResultSnr.Text)
                                IniFile.StrUnit(INI_Index).byUnitAddress = tmpAddr
                                lblConnectNr_result.Text = tmpAddr
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Releases the port only when this handler claimed it.
            If Not ComportLocked Then Var.ComportIsUsed = False
        End Try
    End Sub


    Private Sub LLbl1kUnitMetrish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitMetrish.LinkClicked
        Try
            ' Index 0 in each unit list is taken as the metric choice; the English link uses index
            ' 1, so both rely on this item order.
            cmbUnitTemperature.SelectedIndex = 0
            cmbUnitPressure.SelectedIndex = 0
            cmbUnitEnthalpie.SelectedIndex = 0
            cmbUnitAbsHumi.SelectedIndex = 0
            cmbUnitConcentration.SelectedIndex = 0


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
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
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroStat)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Try
            Close()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmsys_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrpBox1.KeyPress
        Try
            ' frmsys_KeyPress and GrpBox1_KeyPress both handle GrpBox1.KeyPress and only ever set
            ' Handled to True. Together they let through digits, backspace, comma and point, while
            ' tab and linefeed are still blocked here.
            If e.KeyChar > Chr(&H7F) Then e.Handled = True
            If e.KeyChar = Chr(Keys.Tab) Then e.Handled = True
            If e.KeyChar = Chr(Keys.LineFeed) Then e.Handled = True
            If e.KeyChar = Chr(Keys.Return) Then e.Handled = True
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cbBaudrate_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBaudrate.SelectionChangeCommitted
        Try
            'Ethernet Devices only support 115200 baud
            If ((DeviceStatus.InterfaceType.StartsWith("Ethernet"))) AndAlso MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000045") & Chr(13) & Chr(10) & Var.INI.ReadLanguageFile("[form.sys]", "000046") & Chr(13) & Chr(10) & Var.INI.ReadLanguageFile("[form.sys]", "000047"), MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, Var.INI.ReadLanguageFile("[form.sys]", "000044")) = MsgBoxResult.Cancel Then
                'Benutzer hat abgebrochen > alte Werte zurückschreiben
                If DeviceData.Uart.Baud = 4 Then 'Index von 115200 Baud
                    ' List index 0 matches stored value 4; any other stored value restores list
                    ' index 1.
                    cbBaudrate.SelectedIndex = 0
                Else
                    cbBaudrate.SelectedIndex = 1
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llDeviceLock_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDeviceLock.LinkClicked
        Dim retCode As Command.eCode
        Dim ComportLocked As Boolean = True
        Dim DeviceLockPW As String
        Dim DeviceLOckcmd As Boolean
        Try
            ' Locking and unlocking both need the right to write to the device.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000077"))
                Exit Sub
            End If

            ' The link toggles the state: an unlocked device is locked and a locked one is
            ' unlocked, both with a password, and an empty password aborts.
            If DeviceLock = False Then
                DeviceLockPW = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.HygroStat]", "000044") & Chr(13) & Chr(10) & Var.INI.ReadLanguageFile("[form.HygroStat]", "000045"), Var.INI.ReadLanguageFile("[form.HygroStat]", "000042"), 8, False).Trim
                If DeviceLockPW = "" Then Exit Sub
                DeviceLOckcmd = True
            Else
                DeviceLockPW = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.HygroStat]", "000046"), Var.INI.ReadLanguageFile("[form.HygroStat]", "000043"), 8, False).Trim
                If DeviceLockPW = "" Then Exit Sub
                DeviceLOckcmd = False
            End If

            'ComPort holen
            RequestComPort()
            Dim timeout As New Timeout(8000)

            While Var.ComportIsUsed
                If timeout.Expired Then
                    Exit While
                End If
                Application.DoEvents()
            End While

            SyncLock Me
                ComportLocked = Var.ComportIsUsed
                If Not Var.ComportIsUsed Then
                    Var.ComportIsUsed = True
                End If
            End SyncLock

            If Not ComportLocked Then
                ' DeviceLOckcmd selects lock (True) or unlock (False); the password is sent along
                ' with it.
                retCode = Cmd.SetDeviceLock(Var.INI.GetComSettings(INI_Index), IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, DeviceLOckcmd, DeviceLockPW)
                ' The port is released right after the command, before any message box appears.
                ' Finally then leaves it alone.
                Var.ComportIsUsed = False
                ComportLocked = True
                ' Only on success do the label, the link text and DeviceLock change.
                ' PASSWORD_ERROR shows a message, and any other code changes nothing silently.
                If retCode = Command.eCode.SUCCESS Then
                    If DeviceLOckcmd Then
                        lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.HygroStat]", "000041")
                        llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.HygroStat]", "000043")
                        DeviceLock = True
                    Else
                        lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.HygroStat]", "000040")
                        llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.HygroStat]", "000042")
                        DeviceLock = False
                    End If
                Else
                    If retCode = Command.eCode.PASSWORD_ERROR Then
                        MsgBox(Var.INI.ReadLanguageFile("[form.HygroStat]", "000047"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.HygroStat]", "000043"))
                    End If
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        Finally
            ' Only reached with ComportLocked False if an exception occurred before the explicit
            ' release above.
            If Not ComportLocked Then Var.ComportIsUsed = False
        End Try
    End Sub


    ''' <summary>
    ''' Shows the position as a percentage of the bar's range, e.g. Minimum 0, Maximum 50 and Value
    ''' 20 give 20 × 2 = 40. Maximum must differ from Minimum.
    ''' </summary>
    Private Sub TB1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB1.Scroll
        'Poor performance, but it's so little 
        LblCont.Text = Var.INI.ReadLanguageFile("[form.HygroStat]", "000034") + " [" + Math.Round((TB1.Value - TB1.Minimum) * (100 / (TB1.Maximum - TB1.Minimum)), 0).ToString + _
               Var.INI.ReadLanguageFile("[form.HygroStat]", "000037") & "]"
    End Sub


    Private Sub GrpBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrpBox1.KeyPress
        Dim keyASCII As Integer


        keyASCII = Asc(e.KeyChar)
        ' ASCII 48 to 57 are the digits 0 to 9; any other key is checked against the allowed list
        ' below.
        If keyASCII < 48 OrElse keyASCII > 57 Then 'numbers only

            Select Case keyASCII
                ' Tab and linefeed pass this filter, but frmsys_KeyPress blocks them for GrpBox1
                ' anyway.
                Case 8, 9, 10, 44, 46 'backspace, tab, linefeed, comma and point (ohne Punkt ist Eingabe nicht nutzbar)
                    'fine, do nothing and don't filter
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub GrpBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrpBox2.KeyPress
        Dim keyASCII As Integer


        keyASCII = Asc(e.KeyChar)
        ' Same rule as GrpBox1_KeyPress; here this is the only filter, so tab and linefeed get
        ' through.
        If keyASCII < 48 OrElse keyASCII > 57 Then 'numbers only

            Select Case keyASCII
                Case 8, 9, 10, 44, 46 'backspace, tab, linefeed, comma and point (ohne Punkt ist Eingabe nicht nutzbar)
                    'fine, do nothing and don't filter
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' DTP1/DTP3 and DTP2/DTP4 mirror each other. The echo stops because ValueChanged fires only
    ''' when the value actually changes.
    ''' </summary>
    Private Sub DTP1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP1.ValueChanged
        DTP3.Value = DTP1.Value
    End Sub

    Private Sub DTP2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP2.ValueChanged
        DTP4.Value = DTP2.Value
    End Sub

    Private Sub DTP3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP3.ValueChanged
        DTP1.Value = DTP3.Value
    End Sub

    Private Sub DTP4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP4.ValueChanged
        DTP2.Value = DTP4.Value
    End Sub

    ''' <summary>
    ''' The two check boxes mirror each other. Setting an equal CheckState raises no further event,
    ''' so the pair does not loop.
    ''' </summary>
    Private Sub ChckBx1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckBx1.CheckedChanged
        ChckBx2.CheckState = ChckBx1.CheckState
    End Sub

    Private Sub ChckBx2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckBx2.CheckedChanged
        ChckBx1.CheckState = ChckBx2.CheckState
    End Sub


End Class
