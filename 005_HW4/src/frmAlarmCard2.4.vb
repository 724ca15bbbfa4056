' Event handlers for an alarm card configuration form. They read the device when the form opens,
' parse the logic source text, program the device, press virtual keys and switches, change the bus
' address, set the device clock and lock, load and save configuration files, and write a protocol
' file. Every handler that talks to the device uses the same sequence: RequestComPort, wait up to
' 8 seconds while ComportIsUsed is set, claim the flag inside SyncLock Me, make one Cmd call, then
' clear the flag. Mode decides whether device I/O happens at all, and DeviceLock blocks writes
' until the device is unlocked.
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.IO

Partial Public Class frmAlarmCard2
    Inherits MyBaseForm

#Region "Events"

    ''' <summary>
    ''' The device is read only when the form opens in Edit mode; in any other mode the controls
    ''' keep whatever they were given before Load.
    ''' </summary>
    Private Sub frmAlarmCard2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If Mode = eShow.Edit Then
                ReadDevice()
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed read still leaves the form open.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim iReturn As Integer
        ' The upper bound 1819 gives 1820 elements, indices 0 to 1819, for ParseText to fill from
        ' the source lines. Only the integer that ParseText returns is used here, and it goes to
        ' ShowStatus.
        Dim Data() As Byte = New Byte(1819) {}

        Try

            'Rechnen ist angesagt
            StatusBar1.Text = "Rechnen..."
            ' The parse runs on the UI thread, so the repaint is forced first to get the status
            ' text on screen before the work blocks the form.
            Me.Refresh()

            'table to byte
            iReturn = ParseText(txtSource.Lines, Data)

            'show result
            ShowStatus(iReturn)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is wired to BtnOK. In Edit mode it sends the configuration built from the
    ''' controls to the device. In any other mode it only closes the form.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim structConfig As tsAlarmConfig
        Try
            If Mode = eShow.Edit Then
                ' A locked device is refused before anything is read from the controls or sent.
                If DeviceLock = True Then
                    'Sorry, device is locked, unlock device firstly !')
                    MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000025"))
                    Exit Sub
                End If

                'read in 
                StatusBar1.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000088")


                'get the properties
                GetProperties(structConfig)

                ' The form closes only when ProgramDevice reports success, so after a failed write
                ' the user can correct the settings and try again.
                If ProgramDevice(structConfig) Then
                    'this form is closed now
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the code of the clicked toolbar button to the device as a virtual key press. For the
    ''' four switch buttons, the button's pushed state is then matched to the device's answer.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim key_nr As Integer
        Dim lReturn As Integer
        Dim bState As Boolean

        Try

            ' The Tag works as a re-entrance guard. It is set around the code below that changes
            ' the Pushed state, so clicks seen in that window are ignored.
            If ToolBar1.Tag = "IGNORE_EVENT" Then Exit Sub
            ' Keys map to codes 0 to 3 and switches to 128 to 131. A button that matches none of
            ' these leaves key_nr at its default of 0, the same code as the first key.
            If e.Button Is tbbKey1 Then key_nr = 0
            If e.Button Is tbbKey2 Then key_nr = 1
            If e.Button Is tbbKey3 Then key_nr = 2
            If e.Button Is tbbKey4 Then key_nr = 3

            If e.Button Is tbbSwitch1 Then key_nr = 128
            If e.Button Is tbbSwitch2 Then key_nr = 129
            If e.Button Is tbbSwitch3 Then key_nr = 130
            If e.Button Is tbbSwitch4 Then key_nr = 131


            ' Outside Edit mode the click does nothing, and no device is contacted.
            If Mode = eShow.Edit Then

                Me.RequestComPort()

                ' When the 8 seconds run out, the loop just ends. The check inside SyncLock below
                ' then decides whether the port can be taken.
                Dim tTimeout As New Timeout(8000) 'wait max 8 sec. for liberation the comport
                While ComportIsUsed
                    If tTimeout.Expired Then
                        Exit While
                    End If
                    Application.DoEvents() 'wait for an event
                End While


                Dim BisUsed As Boolean
                ' Reading and setting the flag inside one lock means only one caller can move it
                ' from False to True. A caller that finds it still True leaves without sending and
                ' without showing a status.
                SyncLock Me 'wait until object is free
                    BisUsed = ComportIsUsed
                    If ComportIsUsed = False Then ComportIsUsed = True 'port Is now locked For access For other threads
                End SyncLock
                If BisUsed Then Exit Sub

                ' The flag was claimed above, so this is the only command on the port until the
                ' flag is cleared on the next line.
                lReturn = Cmd.SetVirtualKey(Device.Com, Device.ID, CByte(Device.Address), key_nr)
                ' The port is freed straight after the call, before the toolbar is updated, so
                ' other users can take it as soon as possible.
                ComportIsUsed = False

                ' A return of exactly 1 counts as on or success. Any other value leaves bState
                ' False, so the switch button is shown released.
                If lReturn = 1 Then bState = True 'returnvalue

                ToolBar1.Tag = "IGNORE_EVENT"

                'set buttons
                If key_nr = 128 Then tbbSwitch1.Pushed = bState
                ' Only switch buttons follow the device's state. Key buttons 0 to 3 keep whatever
                ' state the toolbar gave them.
                If key_nr = 129 Then tbbSwitch2.Pushed = bState
                If key_nr = 130 Then tbbSwitch3.Pushed = bState
                If key_nr = 131 Then tbbSwitch4.Pushed = bState

                ToolBar1.Tag = ""

                'show result
                ShowStatus(lReturn)


            End If
        Catch ex As Exception
            ' Clearing the flag here keeps an exception from SetVirtualKey from leaving the port
            ' claimed.
            ComportIsUsed = False
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the one panel that matches the selected tree node. The node Tag is cast to eNodes.
    ''' </summary>
    Public Sub trvSYS_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvSYS.AfterSelect
        Try
            'control the gui elements
            pnlInfo.Visible = False
            ' All six panels are hidden first. That way exactly one is visible after a matching
            ' case, and none if the tag matches no case.
            pnlInput.Visible = False
            pnlInterface.Visible = False
            pnlLogic.Visible = False
            pnlRelais.Visible = False
            pnlVirtualKey.Visible = False

            Select Case CType(e.Node.Tag, eNodes)
                Case eNodes.SysInfo
                    pnlInfo.Visible = True
                Case eNodes.Input
                    pnlInput.Visible = True
                Case eNodes.Logic
                    pnlLogic.Visible = True
                Case eNodes.Relais
                    pnlRelais.Visible = True
                Case eNodes.UART
                    pnlInterface.Visible = True
                Case eNodes.VirtualKey
                    pnlVirtualKey.Visible = True
            End Select
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The flag is set on every close of this form, whatever the reason for closing.
    ''' </summary>
    Private Sub frmsys_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            'set the treeview control, to make sure that we know where our application was last
            LastFocusTreeView = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the device a new bus address in the range 1 to 64. Before reprogramming, it checks
    ''' that no other instrument already answers at that address.
    ''' </summary>
    Private Sub llChangeAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim nr As String
        Dim newaddress As Byte
        ' The regex allows 0..99 and the Val check below cuts that to 1..64.
        Dim objRegEx As Regex = New Regex("^[0-9]{1,2}$") 'range 0..99
        Dim bServiceBusy As Boolean 'gibt die manuelle prüfung der service verfügbarkeit zurück
        Dim tTimeout As Timeout 'für warteschleifen
        Dim eReturn As Command.eCode
        Dim tsInst As Command.tsInstrument 'returnvalue

        Try
            If DeviceLock Then
                'Sorry, device is locked, unlock device firstly !')
                MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            End If

            'Neue Adresse
            nr = InputBox(INI.ReadLanguageFile("[form.sys1b]", "000013") & " [" & 1 & ".." & 64 & "]", INI.ReadLanguageFile("[form.sys1b]", "000014"))
            ' Lets the form repaint after the input box closes, before the port wait starts.
            Application.DoEvents()

            ' Cancel or an empty entry gives an empty string, and then nothing happens.
            If nr > "" Then
                ' Examples: "7" passes both checks. "0" and "65" match the regex but fail the
                ' range check, and "7a" fails the regex; each of these beeps. Val returns 0 for
                ' text that is not a number, so the Or does not throw even though all three checks
                ' are evaluated.
                If objRegEx.IsMatch(nr) = False Or Val(nr) < 1 Or Val(nr) > 64 Then
                    Beep()
                Else

                    ' CByte cannot overflow here, because the value is already limited to 1 to 64.
                    newaddress = CByte(Val(nr)) 'string to byte

                    ' instrument found, try to set new address
                    'request port
                    Me.RequestComPort()

                    'wait for comport
                    tTimeout = New Timeout(8000) 'wait max 8 sec. for liberation the comport
                    While ComportIsUsed
                        If tTimeout.Expired Then
                            Exit While
                        End If
                        Application.DoEvents() 'wait for an event
                    End While

                    SyncLock Me 'wait until object is free
                        bServiceBusy = ComportIsUsed
                        If ComportIsUsed = False Then ComportIsUsed = True 'port is now locked For access for other threads
                    End SyncLock

                    If bServiceBusy Then Exit Sub

                    ' Probes the new address with a blank ID. A SUCCESS answer means another
                    ' instrument already uses that address, so the change is stopped and the port
                    ' is freed.
                    eReturn = Cmd.DetectInstrument(Device.Com, CChar(" "), newaddress, tsInst) '10 sek.
                    If eReturn = Command.eCode.SUCCESS Then
                        'Gerät mit dieser Addresse gefunden ?!, Melden sie sich bei der Hotline !
                        MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000015"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[HW4.Global]", "000003"))
                        ComportIsUsed = False
                        Exit Sub
                    End If


                    'sucsess ?
                    eReturn = Cmd.ProgramNetAddress(Device.Com, Device.ID, CByte(Device.Address), LblResultSnr.Text, newaddress)
                    If eReturn = Command.eCode.SUCCESS Then

                        'write to file
                        INI.WriteUserEvt(Now, 273, "[" & lblAddress.Text & "->" & Format(newaddress, "") & "] " & LblResultGName.Text & " " & LblResultSnr.Text)

                        'read in 
                        StrUnit(Device.Index).byUnitAddress = newaddress
                        Device.Address = newaddress
                        lblAddress.Text = CType(newaddress, String)
                    End If

                    'free the access for other threads
                    ComportIsUsed = False

                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' Also clears the flag if the exception happened before the port was claimed.
            ComportIsUsed = False
        End Try
    End Sub

    ''' <summary>
    ''' Sends the PC time to the device. On success it writes user event 271 and shows the time the
    ''' write succeeded in lblTime.
    ''' </summary>
    Private Sub llUpdateTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUpdateTime.LinkClicked
        Dim eResult As Protocol.eCODE
        Dim bServiceBusy As Boolean
        Dim tTimeout As Timeout 'für warteschleifen

        Try
            If DeviceLock Then
                'Sorry, device is locked, unlock device firstly !')
                MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Exit Sub
            End If

            'request port
            Me.RequestComPort()

            'wait for comport
            tTimeout = New Timeout(8000) 'wait max 8 sec. for liberation the comport
            While ComportIsUsed
                If tTimeout.Expired Then
                    Exit While
                End If
                Application.DoEvents() 'wait for an event
            End While

            SyncLock Me 'wait until object is free
                bServiceBusy = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True 'port is now locked For access for other threads
            End SyncLock

            If bServiceBusy Then Exit Sub


            eResult = Cmd.WriteAlarmTime(Device.Com, Device.ID, CByte(Device.Address))

            ' The port is freed before the result is checked, so a failed write also releases it.
            ComportIsUsed = False

            If eResult = Protocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, 271, LblResultGName.Text & "   " & LblResultSnr.Text)
                ' The label shows the PC's Now at the moment of success, not a time read back from
                ' the device.
                lblTime.Text = CStr(Now)
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try
    End Sub


    ''' <summary>
    ''' Locks or unlocks the device with a password, depending on the current DeviceLock state. The
    ''' link and status labels are then updated to the new state.
    ''' </summary>
    Private Sub llDeviceLock_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDeviceLock.LinkClicked
        Dim sPassword As String
        Dim bLock As Boolean
        ' Starting as True means the Finally block does nothing on the early exits that happen
        ' before the port is claimed.
        Dim bServiceBusy As Boolean = True
        Dim eReturn As Command.eCode
        Dim tTimeout As Timeout 'für warteschleifen

        Try
            'check access right
            '-----------------------------
            If Not meRight(eUserRights.WriteToDevice) Then
                MsgBox(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000077"))
                Exit Sub
            End If

            'Gerät verriegeln oder entriegeln
            If DeviceLock = False Then

                ' The entered password is trimmed. An empty result, from cancel or from blanks
                ' only, ends the handler with the port untouched.
                sPassword = ProtectionInputBox.InputBox(INI.ReadLanguageFile("[form.sys1b]", "000020") & vbCrLf & INI.ReadLanguageFile("[form.sys1b]", "000021"), INI.ReadLanguageFile("[form.sys1b]", "000018"), 8, False).Trim
                If sPassword = "" Then Exit Sub
                bLock = True
            Else
                sPassword = ProtectionInputBox.InputBox(INI.ReadLanguageFile("[form.sys1b]", "000022"), INI.ReadLanguageFile("[form.sys1b]", "000019"), 8, False).Trim
                If sPassword = "" Then Exit Sub
                bLock = False
            End If

            'request port
            Me.RequestComPort()

            'wait for comport
            tTimeout = New Timeout(8000) 'wait max 8 sec. for liberation the comport
            While ComportIsUsed
                If tTimeout.Expired Then
                    Exit While
                End If
                Application.DoEvents() 'wait for an event
            End While

            SyncLock Me 'wait until object is free
                bServiceBusy = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True 'port is now locked For access for other threads
            End SyncLock

            If bServiceBusy Then Exit Sub

            ' This call finds the unit through the StrTrv_.iMem entry of StrUnit and
            ' INI.GetComSettings, not through the Device fields the other handlers use.
            eReturn = Cmd.SetDeviceLock(INI.GetComSettings(StrTrv_.iMem), CChar(StrUnit(StrTrv_.iMem).sUnitID), StrUnit(StrTrv_.iMem).byUnitAddress, bLock, sPassword)


            ComportIsUsed = False
            bServiceBusy = True 'released, so Finally leaves the flag to its next holder

            'Was beim Tastendruck auf die Linklabel geschehen soll ?
            If eReturn = Command.eCode.SUCCESS Then
                If Not bLock Then
                    lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.sys1b]", "000016")
                    llDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000018")
                    DeviceLock = False
                Else
                    lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.sys1b]", "000017")
                    llDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000019")
                    DeviceLock = True
                End If
            ElseIf eReturn = Command.eCode.PASSWORD_ERROR Then
                'Das war das falsche Passwort !
                MsgBox(INI.ReadLanguageFile("[form.sys1b]", "000023"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.sys1b]", "000019"))
            End If

            ' This exit also passes through Finally. There bServiceBusy is already True, so the
            ' flag is not cleared a second time.
            Exit Sub

        Catch ex As Exception
            ' If the exception came from SetDeviceLock, bServiceBusy is still False, and Finally
            ' frees the port.
            Event_Logg(ex.Message, ex.StackTrace)

        Finally
            ' Finally also runs on the Exit Sub lines inside the Try, so every path out of this
            ' handler that claimed the port clears the port flag.
            If Not bServiceBusy Then ComportIsUsed = False
        End Try
    End Sub

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try

            ' The about box is shown modally and disposed once it closes, so each click makes a
            ' fresh instance.
            Dim frmAbt As New frmabout()
            frmAbt.ShowDialog()
            frmAbt.Dispose()


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            ' Opens the help page of the Properties_HygroclipAlarm category.
            Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroclipAlarm)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Try
            ' Closing also raises the Closing handler above, which sets LastFocusTreeView.
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Drops every typed character above code 127, and Tab, by marking them handled.
    ''' </summary>
    Private Sub frmsys_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If AscW(e.KeyChar) > 127 Then
                e.Handled = True
            End If

            If e.KeyChar = ControlChars.Tab Then
                e.Handled = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a configuration file into the ConfigData field and shows it in the controls. No device
    ''' is contacted.
    ''' </summary>
    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Try
            Dim filename As String
            ' A file dialog filter alternates description and pattern with "|", which gives two
            ' entries here: *.DAT files and all files.
            Dim sFilter As String = INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            OpenFileDialog1.Title = INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.DefaultExt = "dat"
            OpenFileDialog1.Filter = sFilter
            OpenFileDialog1.InitialDirectory = StrHW4Set.sDefaultPathSYSFile

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

                'Laedt Konfigurationsdaten vom Sys-file direkt in die Strukturen
                If Cmd.ReadAlarmConfigFromFile(OpenFileDialog1.FileName, ConfigData) Then

                    'Dateinamen anzeigen
                    filename = IO.Path.GetFileName(OpenFileDialog1.FileName)

                    ' The file name is appended to the title so the user can see which file the
                    ' displayed settings came from.
                    Me.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000081") & " / " & filename

                    ShowProperties(ConfigData)

                Else
                    'Sorry, can't read this file.'Datei*.DAT?!')
                    'Sorry. This is not a *.DAT File.')
                    MsgBox(INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current control values to a .DAT file and marks the file read-only if the write
    ''' succeeds.
    ''' </summary>
    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        Try

            Dim sFilter As String = INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            Dim structConfig As tsAlarmConfig
            Dim fFileInfo As FileInfo

            SaveFileDialog1.DefaultExt = "dat"
            SaveFileDialog1.Filter = sFilter
            SaveFileDialog1.Title = INI.ReadLanguageFile("[form.sys]", "000029") 'HygroPalm (*.DAT) speichern als...
            SaveFileDialog1.InitialDirectory = StrHW4Set.sDefaultPathSYSFile ' Default path. This folder should exist ...

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The structure is built from the controls only after the user confirms a file
                ' name.
                GetProperties(structConfig)

                If Cmd.WriteAlarmConfigToFile(SaveFileDialog1.FileName, structConfig) Then
                    'File is now created. But, We can set it to Read Only
                    fFileInfo = New FileInfo(SaveFileDialog1.FileName)
                    ' Assigning ReadOnly replaces the file's whole attribute set, not just the
                    ' read-only bit.
                    If fFileInfo.Exists Then fFileInfo.Attributes = FileAttributes.ReadOnly
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a text report of the form's current settings to a new numbered file in the protocol
    ''' folder. It then adds a checksum, makes the file read-only, optionally opens it in a viewer,
    ''' optionally deletes it again, and logs user events.
    ''' </summary>
    Private Sub makeSysProtokoll()
        Dim swFile As StreamWriter = Nothing
        Try

            'Create the Protocoll file
            Dim i As Integer
            Dim strComment As String
            Dim sFileName As String
            Dim strMarker As String
            Dim stPath As String
            Dim stFileType As String
            Dim strSeparator As String = "__________________________________________________"
            Dim strChkSum As String
            Dim strFileInfo As String
            Dim _FileInfo As FileInfo


            'The name of file
            '--------------------------------------
            strFileInfo = StrUnit(StrTrv_.iMem).sUnitSerialNumber & "_CNF"


            ' The setting only picks the extension. The content is always plain text written with
            ' the system default encoding.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                stFileType = ".doc"
            Else
                stFileType = ".txt"
            End If
            stPath = StrHW4Set.sDefaultPathProtokollFile & "\" 'standard protokoll path
            strMarker = strFileInfo
            i = 0
            ' Looks for the first free number. For example, if serial_CNF_0 and serial_CNF_1
            ' already exist, the loop stops at i = 2. Str puts a leading space before a
            ' non-negative number, which is why the result is trimmed.
            Do Until i > 99999

                'if file available then next file name
                '--------------------------------------
                strComment = Str(i).Trim
                sFileName = stPath & strMarker & "_" & strComment & stFileType

                'if file available then next file name
                '--------------------------------------
                If File.Exists(sFileName) = False Then Exit Do
                i += 1
            Loop

            'Open the right file
            '--------------------------------------
            swFile = New StreamWriter(sFileName, False, System.Text.Encoding.Default) 'Encoding.ASCII(STRING)  ANSI  - umlaute

            'Print Info-Part to file
            '--------------------------------------
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            swFile.WriteLine(strSeparator)

            'Wer hat in wann im welche Programm was gemacht
            '--------------------------------------------

            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' "Long date" and "Long time" are named formats, so their output follows the current
            ' culture settings.
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))

            swFile.WriteLine(strSeparator)

            'Status of alarm config
            '--------------------------------------------
            swFile.WriteLine(lblTitleSysInfo.Text)
            swFile.WriteLine(lblGName.Text & " : " & LblResultGName.Text)
            swFile.WriteLine(lblRelease.Text & " : " & LblResultRelease.Text)
            swFile.WriteLine(lblSnr.Text & " : " & LblResultSnr.Text)
            swFile.WriteLine(lblBText.Text & " : " & txtUsertext.Text)
            swFile.WriteLine(lblConnectNr.Text & " : " & lblAddress.Text)


            ' The two checks cover both states, so exactly one FDA line is written.
            If ckbFDAAlert.Checked Then swFile.WriteLine(ckbFDAAlert.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000100"))
            If ckbFDAAlert.Checked = False Then swFile.WriteLine(ckbFDAAlert.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000101"))

            swFile.WriteLine(strSeparator)

            'Digital Input
            '--------------------------------------------
            swFile.WriteLine(lblDigInput.Text)
            swFile.WriteLine(lblInputDescription.Text & " : " & txtInput1.Text)
            swFile.WriteLine(lblInputDescription.Text & " : " & txtInput2.Text)
            If ckbInput1Enable.Checked Then
                ' The alert choice is written only for an enabled input. A disabled input gets a
                ' fixed text instead.
                swFile.WriteLine(ckbInput1Enable.Text & ": " & lblDIAlert1.Text & "=" & cbDIAlert1.SelectedItem)
            Else
                swFile.WriteLine(ckbInput1Enable.Text & ": " & INI.ReadLanguageFile("[form.Alarmcard2]", "000102"))
            End If
            If ckbInput2Enable.Checked Then
                swFile.WriteLine(ckbInput2Enable.Text & ": " & lblDIAlert1.Text & "=" & cbDIAlert2.SelectedItem)
            Else
                swFile.WriteLine(ckbInput2Enable.Text & ": " & INI.ReadLanguageFile("[form.Alarmcard2]", "000102"))
            End If
            swFile.WriteLine(strSeparator)

            'Relais enable
            '--------------------------------------------
            swFile.WriteLine(lblRelais.Text)
            swFile.WriteLine(lblRelais1.Text & ":")
            swFile.WriteLine(lblRelaisDesc.Text & " : " & txtRelais1.Text)
            ' Each relay writes its alarm choice when enabled, or the fixed text 000101 when not.
            If ckbRAlarmEnable1.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & cbRAlarm1.SelectedItem)
            End If
            If Not ckbRAlarmEnable1.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000101"))
            End If

            swFile.WriteLine(lblRelais2.Text & ":")
            swFile.WriteLine(lblRelaisDesc.Text & " : " & txtRelais2.Text)
            If ckbRAlarmEnable2.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & cbRAlarm2.SelectedItem)
            End If
            If Not ckbRAlarmEnable2.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000101"))
            End If

            swFile.WriteLine(lblRelais3.Text & ":")
            swFile.WriteLine(lblRelaisDesc.Text & " : " & txtRelais3.Text)
            If ckbRAlarmEnable3.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & cbRAlarm3.SelectedItem)
            End If
            If Not ckbRAlarmEnable3.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000101"))
            End If

            swFile.WriteLine(lblRelais4.Text & ":")
            swFile.WriteLine(lblRelaisDesc.Text & " : " & txtRelais4.Text)
            If ckbRAlarmEnable4.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & cbRAlarm4.SelectedItem)
            End If
            If Not ckbRAlarmEnable4.Checked Then
                swFile.WriteLine(lblRelaisAlarm.Text & " : " & INI.ReadLanguageFile("[form.Alarmcard2]", "000101"))
            End If

            swFile.WriteLine(strSeparator)

            'virtual key
            '--------------------------------------------
            swFile.WriteLine(lblVirtualKey.Text)
            ' Each line pairs a toolbar button's caption with the text entered for it.
            swFile.WriteLine(tbbKey1.Text & " : " & txtKey1.Text)
            swFile.WriteLine(tbbKey2.Text & " : " & txtKey2.Text)
            swFile.WriteLine(tbbKey3.Text & " : " & txtKey3.Text)
            swFile.WriteLine(tbbKey4.Text & " : " & txtKey4.Text)
            swFile.WriteLine(tbbSwitch1.Text & " : " & txtSwitch1.Text)
            swFile.WriteLine(tbbSwitch2.Text & " : " & txtSwitch2.Text)
            swFile.WriteLine(tbbSwitch3.Text & " : " & txtSwitch3.Text)
            swFile.WriteLine(tbbSwitch4.Text & " : " & txtSwitch4.Text)

            swFile.WriteLine(strSeparator)

            'UART
            '--------------------------------------------
            swFile.WriteLine(LblTitleUART.Text)
            swFile.WriteLine(lbl1gBaud.Text + " : " + cbBaudrate.SelectedItem)

            swFile.WriteLine(strSeparator)


            'Logic
            '-----------------------------------------
            swFile.WriteLine(lblLogicTitle.Text)
            ' The logic source is copied line by line as the user typed it, not as parsed.
            For i = 0 To txtSource.Lines.Length - 1 'Create a line ")
                swFile.WriteLine(txtSource.Lines(i))
            Next

            swFile.WriteLine(strSeparator)

            'Print special info to file
            '--------------------------------------
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            ' Zero padding fixes the widths. For example, ID 7 and serial 1234 print as "07
            ' 00001234".
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl = True Then
                swFile.WriteLine(strSeparator)
                swFile.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' The file name uses a four-digit year, such as HW4USER_ followed by the year and
                ' ".evt".
                swFile.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")

            End If

            swFile.WriteLine(strSeparator)
            swFile.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))


            'close file
            swFile.Close()


            'Add Checksum
            '--------------------------------------
            'CheckSum
            strChkSum = INI.AddChkSum(sFileName, False)

            'Make the file un/write protected for spezial OS
            '-------------------------------------
            _FileInfo = New FileInfo(sFileName)
            ' The FileInfo object is reused below to clear the read-only flag before the file is
            ' deleted.
            If _FileInfo.Exists Then _FileInfo.Attributes = FileAttributes.ReadOnly


            'Neues Protkoll öfnnen
            '---------------------------------
            If StrHW4Set.bNewUnitProcollOpen Then
                ' The viewer is opened non-modally and then given the main form as owner, so this
                ' method keeps running while it is open.
                Dim frmProtokollShow As New frmShowTextFile(sFileName)

                frmProtokollShow.Show()
                frmProtokollShow.Owner = frmMain.GetMainRef
            End If

            'Nun kann noch richtig defaultetwerden ob protokoll weiter behalten oder gelöscht werden
            If StrHW4Set.bNewUnitProcoll = False Then

                System.Threading.Thread.Sleep(1000) 'Wait 1 sec

                'Read only ausschalten
                If _FileInfo.Exists Then _FileInfo.Attributes = FileAttributes.Normal
                File.Delete(sFileName)
            End If


            'In die Userlist eintragen
            '--------------------------------
            INI.WriteUserEvt(Now, 264, sFileName)


            '000266	ES01: <s> is now Checksum protected.
            INI.WriteUserEvt(Now, 266, strChkSum)


        Catch ex As Exception
            ' Closing the writer here releases the file handle when an exception is thrown after
            ' the file was opened.
            If swFile IsNot Nothing Then swFile.Close()
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
