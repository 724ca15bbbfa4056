' Holds event handlers of the system form that read and program a connected instrument and save or
' load property files. Each handler that talks to the instrument first checks DeviceLock, then
' calls RequestComPort, waits until ComportIsUsed clears or a Timeout expires, and claims the port
' inside a SyncLock on the form. Only a handler that claimed the port runs its Cmd call, and its
' Finally block clears ComportIsUsed so that the next handler can claim it. User-visible text
' comes from the language file through Var.INI.ReadLanguageFile, and faults are passed to
' Var.Event_Logg instead of being raised.
Imports System.IO.File
Imports System.IO
Imports System.IO.StringReader
Imports IxlaVia.HygroLogNT

Partial Public Class frmsys
    Inherits MyBaseForm

    ''' <summary>
    ''' Turns a Boolean into localized text, taking entry 000029 for True and 000030 for False from
    ''' the [form.sys.protocol] section of the language file.
    ''' </summary>
    Private Function BoolString(ByVal Value As Boolean) As String
        If Value Then
            Return Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029")
        Else
            Return Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030")
        End If
    End Function

    ''' <summary>
    ''' Shows the about form modally and disposes it once the user closes it.
    ''' </summary>
    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try
            Dim Frm1d As New frmabout
            Frm1d.ShowDialog()
            Frm1d.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new network address (0..63) and checks that no instrument already answers at it.
    ''' Only then does it program the address into the instrument and update the stored unit and the
    ''' label.
    ''' </summary>
    Private Sub LLbl_newAdr_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl_newAdr.LinkClicked
        Dim strBuffer As String
        Dim byBuffer As Byte
        Dim PortClaimed As Boolean
        ' Accepts one or two decimal digits only, so signs, spaces and three-digit input are
        ' rejected before the range check.
        Dim re As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
        Try
            'IF INSTRUMENT IS PROGRAMMED WITHOUT HW4 SOFTWARE AND OPENED BY PERSONAL COMPUTER
            If DeviceLock Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            End If
            ' InputBox returns an empty string when the user cancels, and the check below then
            ' skips all further work.
            strBuffer = InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000013") & " [0..63]", Var.INI.ReadLanguageFile("[form.sys1b]", "000014"))
            Application.DoEvents()
            ' String comparison: any non-empty input sorts after the empty string, so this is True
            ' for any text at all, including spaces.
            If strBuffer > "" Then
                ' Example: "64" matches the regex but Val gives 64 > 63, so it beeps; "7a" fails
                ' the regex; "12" passes and byBuffer becomes 12.
                If Not re.IsMatch(strBuffer) Or Val(strBuffer) > 63 Then
                    Beep()
                Else
                    byBuffer = Val(strBuffer)
                    ' Asks for the port, then pumps messages so that another user can finish and
                    ' clear ComportIsUsed, giving up after the Timeout made with 8000 expires.
                    RequestComPort()
                    Dim tmOut As New Timeout(8000)
                    While ComportIsUsed AndAlso Not tmOut.Expired
                        Application.DoEvents()
                    End While
                    Dim FirstToUseCommPort As Boolean
                    ' FirstToUseCommPort is True when the port is still busy after the wait, so
                    ' nothing is sent. PortClaimed records that this call set the flag and must
                    ' clear it in Finally.
                    SyncLock Me
                        FirstToUseCommPort = ComportIsUsed
                        If Not ComportIsUsed Then ComportIsUsed = True
                        PortClaimed = Not FirstToUseCommPort
                    End SyncLock
                    If Not FirstToUseCommPort Then
                        Dim uTS As Protocol.tsCommSettings = INI.GetComSettings(INI_Index)
                        ' Detection and programming both use these settings with MasterOnly turned
                        ' off.
                        uTS.MasterOnly = False
                        Dim uEH As Command.tsInstrument
                        ' If an instrument answers at the chosen address, the user is told and the
                        ' method returns without programming, so two units never end up with the
                        ' same address.
                        If Cmd.DetectInstrument(uTS, CChar(IniFile.StrUnit(INI_Index).sUnitID), _
                            byBuffer, uEH) = Command.eCode.SUCCESS Then
                            MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000015"), MsgBoxStyle.OkOnly, _
                                Var.INI.ReadLanguageFile("[HW4.Global]", "000003"))
                            Exit Sub
                        End If
                        Dim ret As Command.eCode
                        ' Sends the change to the unit at its current address, identified by the
                        ' serial number shown in LblResultSnr, and moves it to byBuffer.
                        ret = Cmd.ProgramNetAddress(uTS, CChar(IniFile.StrUnit(INI_Index).sUnitID), _
                            IniFile.StrUnit(INI_Index).byUnitAddress, LblResultSnr.Text, byBuffer)
                        If ret = Command.eCode.SUCCESS Then
                            ' Logged twice around the update so that both addresses are recorded.
                            ' Example: changing 5 to 12 writes "[5] ..." for sys_AddrChange, then
                            ' "[12] ..." for sys_NewAddress.
                            Var.INI.WriteUserEvt(Now, Var.INI.UserEvents.sys_AddrChange, "[" & lblConnectNr_result.Text & "] " _
                            & LblResultGName.Text & " " & LblResultSnr.Text)
                            IniFile.StrUnit(INI_Index).byUnitAddress = byBuffer
                            lblConnectNr_result.Text = byBuffer
                            Var.INI.WriteUserEvt(Now, Var.INI.UserEvents.sys_NewAddress, "[" & lblConnectNr_result.Text & "] " _
                             & LblResultGName.Text & " " & LblResultSnr.Text)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Runs on every exit path, including the DeviceLock and duplicate-address Exit Sub
            ' returns, so ComportIsUsed is cleared after the command or after any error when this
            ' call claimed the port.
            If PortClaimed Then ComportIsUsed = False
        End Try
    End Sub

    ''' <summary>
    ''' Sends the licence data and the form's name to the instrument with Cmd.UpdateTime. On success
    ''' it shows the time of sending and logs a user event.
    ''' </summary>
    Private Sub LLblsendNew_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblsendNew.LinkClicked
        Dim PortClaimed As Boolean
        Try
            'IF INSTRUMENT IS PROGRAMMED WITHOUT HW4 SOFTWARE AND OPENED BY PERSONAL COMPUTER
            If DeviceLock Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            Else
                RequestComPort()
                Dim tmOut As New Timeout(8000)
                While ComportIsUsed AndAlso Not tmOut.Expired
                    Application.DoEvents()
                End While
                Dim FirstToUseCommPort As Boolean
                SyncLock Me
                    FirstToUseCommPort = ComportIsUsed
                    If Not ComportIsUsed Then ComportIsUsed = True
                    PortClaimed = Not FirstToUseCommPort
                End SyncLock
                If Not FirstToUseCommPort Then


                    ' Zero-padded licence text. Example: ID 3, serial 1234, key 42 gives "03
                    ' 00001234 00042".
                    Dim LiscensStr As String = Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " _
                        & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") & " " & _
                         Format(IniFile.StrLiscense.lLiscenseKey, "00000")
                    Dim ret As Command.eCode = Cmd.UpdateTime(INI.GetComSettings(INI_Index), CChar(IniFile.StrUnit(INI_Index).sUnitID), _
                    IniFile.StrUnit(INI_Index).byUnitAddress, LiscensStr, sMeName)

                    ' Cleared before checking the result, so a failed send leaves the label empty
                    ' and only beeps.
                    LblNewResult.Text = ""
                    If ret = Command.eCode.SUCCESS Then
                        ' Pumps messages around a short pause before the timestamp is shown.
                        Application.DoEvents()
                        Threading.Thread.Sleep(200)
                        Application.DoEvents()
                        LblNewResult.Text = Format(Now, "Long date") & "   " & Format(Now, "Long time")
                        Var.INI.WriteUserEvt(Now, Var.INI.UserEvents.sys_SendSysProperties, LblResultGName.Text & "   " _
                         & LblResultSnr.Text)
                    Else
                        Beep()
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If PortClaimed Then ComportIsUsed = False
        End Try
    End Sub
    ''' <summary>
    ''' Sets all five unit combo boxes to their first entry in one step.
    ''' </summary>
    Private Sub LLbl1kUnitMetrish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitMetrish.LinkClicked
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
    ''' Sets all five unit combo boxes to their second entry; each combo must hold at least two
    ''' items, otherwise the exception is logged.
    ''' </summary>
    Private Sub LLbl1kUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitEnglish.LinkClicked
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
    ''' <summary>
    ''' Lets the user pick a language file and writes it to the instrument. The event is logged only
    ''' when Cmd.WriteLanguage succeeds.
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Dim PortClaimed As Boolean
        Dim strFilter As String ' file filter for the file dialog
        '-----------------------------------------------------------------------------
        Try
            'IF INSTRUMENT IS PROGRAMMED WITHOUT HW4 SOFTWARE AND OPENED BY PERSONAL COMPUTER
            If DeviceLock Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            End If
            ' Two filter pairs, localized "*.LNG" files first and all files second, so LNG files
            ' are the default choice.
            strFilter = Var.INI.ReadLanguageFile("[form.sys1d]", "000034").Trim _
                & " *.LNG|*.LNG|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"

            OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1d]", "000033")
            OpenFileDialog1.Filter = strFilter
            ' Starts the dialog in the language folder under the application directory.
            Dim defaultPath As String = Var.AppDirectory & "\language"
            OpenFileDialog1.InitialDirectory = defaultPath

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                RequestComPort()
                Dim tmOut As New Timeout(8000)
                While ComportIsUsed AndAlso Not tmOut.Expired
                    Application.DoEvents()
                End While
                Dim FirstToUseCommPort As Boolean
                SyncLock Me
                    FirstToUseCommPort = ComportIsUsed
                    If Not ComportIsUsed Then ComportIsUsed = True
                    PortClaimed = Not FirstToUseCommPort
                End SyncLock
                If Not FirstToUseCommPort Then

                    ' On failure the early Exit Sub still runs Finally, so the claimed port is
                    ' released.
                    If Cmd.WriteLanguage(INI.GetComSettings(INI_Index), CChar(IniFile.StrUnit(INI_Index).sUnitID), _
                        IniFile.StrUnit(INI_Index).byUnitAddress, OpenFileDialog1.FileName) <> Command.eCode.SUCCESS Then
                        Exit Sub
                    Else
                        Var.INI.WriteUserEvt(Now, Var.INI.UserEvents.sys_NewLanguageFile, LblResultGName.Text _
                         & " " & LblResultSnr.Text & " " & OpenFileDialog1.FileName)
                    End If
                End If


            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If PortClaimed Then ComportIsUsed = False
        End Try

    End Sub

    Private Sub LLbl1egr_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1egr.LinkClicked
        'START IBUTTON TEST
        Try
            ' Runs instrument test number 4 through the shared port handshake in StartTest.
            StartTest(4)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LLbl1erot_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1erot.LinkClicked
        Try
            ' Runs instrument test number 5.
            StartTest(5)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LLblSim_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblSim.LinkClicked
        Try
            ' Maps combo indices 0..3 to tests 6..9. Any other index, such as -1 with nothing
            ' selected, starts no test.
            If CBx1c.SelectedIndex = 0 Then
                StartTest(6)
            End If
            If CBx1c.SelectedIndex = 1 Then
                StartTest(7)
            End If
            If CBx1c.SelectedIndex = 2 Then
                StartTest(8)
            End If
            If CBx1c.SelectedIndex = 3 Then
                StartTest(9)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Claims the port in the same way as the other handlers and runs one numbered test on the
    ''' current unit.
    ''' </summary>
    Private Sub StartTest(ByVal TestNumber As Integer)
        Dim PortClaimed As Boolean
        Try
            RequestComPort()
            Dim tmOut As New Timeout(8000)
            While ComportIsUsed AndAlso Not tmOut.Expired
                Windows.Forms.Application.DoEvents()
            End While
            Dim FirstToUseCommPort As Boolean
            SyncLock Me
                FirstToUseCommPort = ComportIsUsed
                If Not ComportIsUsed Then ComportIsUsed = True
                PortClaimed = Not FirstToUseCommPort
            End SyncLock
            If Not FirstToUseCommPort Then

                ' The return code of Cmd.Test is not checked, so a failed test gives no feedback
                ' here.
                Cmd.Test(INI.GetComSettings(INI_Index), CChar(IniFile.StrUnit(INI_Index).sUnitID), _
              IniFile.StrUnit(INI_Index).byUnitAddress, TestNumber)

            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If PortClaimed Then ComportIsUsed = False
        End Try

    End Sub
    ''' <summary>
    ''' Saves the device properties to a DAT file chosen by the user and marks the file read-only
    ''' after a successful write.
    ''' </summary>
    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        Dim TestResult As Boolean
        Try
            Dim strFilter As String ' file filter for the file dialog
            '--initial CommonDialog filter
            strFilter = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim _
                            & " *.DAT|*.DAT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            SaveFileDialog1.Filter = strFilter
            SaveFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys]", "000029")
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            'SHOW THE DIALOG BOX
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Refreshes Device.Properties from the form before writing, so the file holds what
                ' is currently shown.
                GetNewProperties()


                'WRITE THE DATA FILE TO DISC
                TestResult = Device.WritePropertiesToFile(SaveFileDialog1.FileName, Device.Properties)
                If TestResult = True Then
                    Dim TestFileInfo As New IO.FileInfo(SaveFileDialog1.FileName)
                    If TestFileInfo.Exists Then
                        ' Assigning the attributes replaces all existing ones with ReadOnly alone.
                        TestFileInfo.Attributes = IO.FileAttributes.ReadOnly
                    End If
                End If

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Loads device properties from a DAT file into Device.Properties and redisplays them.
    ''' </summary>
    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Dim TestResult As Boolean
        Try
            Dim StrBuffer As String
            Dim strFilter As String ' file filter for the file dialog
            '----------------------------------------------------------------------------

            strFilter = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim _
                            & " *.DAT|*.DAT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"

            OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.Filter = strFilter
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then


                'READ THE DATA FILE FROM DISC
                TestResult = Device.ReadPropertiesFromFile(OpenFileDialog1.FileName, Device.Properties)

                If TestResult = True Then
                    ' Only the file name, without its folder, goes into the window title after the
                    ' localized caption.
                    StrBuffer = IO.Path.GetFileName(OpenFileDialog1.FileName)


                    Text = Var.INI.ReadLanguageFile("[form.sys]", "000015") & " / " & StrBuffer
                    ' ShowProperties runs only when the read succeeded, so a failed read leaves
                    ' the displayed values and title unchanged.
                    ShowProperties()
                End If

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
