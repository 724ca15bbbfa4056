' Builds and runs a configuration dialog for an alarm card device, with a tree on one side and six
' panels that show one topic at a time. InitForm sets up the look, the translated texts and the
' tree, and applies the user's write rights. ReadDevice reads the device's configuration, and
' ShowProperties copies it into the controls. For writing, GetProperties gathers the controls into
' a tsAlarmConfig, and ProgramDevice parses and writes it, then updates the in-memory unit
' database. Both device methods share the ComportIsUsed flag: each waits for it to clear, claims
' it under SyncLock Me and releases it after the command.
#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms


#End Region

Partial Public Class frmAlarmCard2
    Inherits MyBaseForm


    '-----------------------------------------------------------------------------------------
    Private Sub InitForm()
        ' Every step below runs in one Try, so any exception is logged and the rest of the setup
        ' is skipped.
        Try
            ' These three styles together make the form paint into an off-screen buffer, which
            ' avoids flicker when panels switch.
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' A single background bitmap is built here and handed to all six panels, rather than
            ' loading one per panel.
            If StrHW4Set.bShowBackgroundImageHW4 = True Then
                Dim g As Bitmap = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr As Graphics = Graphics.FromImage(g)

                ' The Using block disposes the loaded image once it is drawn, which frees the
                ' file; the scaled copy in g is what the panels keep.
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using

                ' All panels point to the same Bitmap instance, so disposing or drawing on it
                ' later would affect every panel at once.
                Me.pnlInfo.BackgroundImage = g
                Me.pnlInput.BackgroundImage = g
                Me.pnlInterface.BackgroundImage = g
                Me.pnlLogic.BackgroundImage = g
                Me.pnlRelais.BackgroundImage = g
                Me.pnlVirtualKey.BackgroundImage = g
                ' Only the Graphics object is disposed here; the bitmap must stay alive because
                ' the panels still show it.
                gr.Dispose()
            End If

            ' The info panel starts visible to match the first tree node; every other panel is
            ' hidden until it is selected.
            Me.pnlInfo.Visible = True
            Me.pnlInput.Visible = False
            Me.pnlInterface.Visible = False
            Me.pnlLogic.Visible = False
            Me.pnlRelais.Visible = False
            Me.pnlVirtualKey.Visible = False

            Me.StatusBar1.Text = ""
            Me.lblInfoProg.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000080")

            Me.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000081")

            Me.BtnOK.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000001")
            Me.BtnCancel.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000002")


            Me.MenuItem100.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000003")
            Me.MenuItem110.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000004")
            Me.MenuItem111.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000005")
            Me.MenuItem120.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000006")
            Me.MenuItem600.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000007")
            Me.MenuItem610.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000008")
            Me.MenuItem650.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000009")

            ' With the OEM setting, MenuItem600 is hidden.
            If StrHW4Set.OEM Then
                Me.MenuItem600.Visible = False
            End If


            ' Clearing first keeps repeated calls from adding duplicate nodes. The order of the
            ' Adds below fixes the node indexes that receive the Tag values further down.
            Me.TrvSYS.Nodes.Clear()
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000010")) 'SysInfo
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000011")) 'Digital Inputs
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000012")) 'Relais
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000013")) 'Logic
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000014")) 'UART
            Me.TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Alarmcard2]", "000015")) '1w

            '-sysinfo
            Me.lblTitleSysInfo.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000010")
            Me.lblGName.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000016")
            Me.lblRelease.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000017")
            Me.lblSnr.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000018")
            Me.lblBText.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000019")
            Me.lblConnectNr.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000020")
            Me.lblSysTime.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000021")
            ckbFDAAlert.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000022") 'FDA Alert
            llChangeAddress.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000023")
            llUpdateTime.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000024")
            llReadEvent.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000025")
            llClearEvent.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000026")

            'DeviceLock
            Me.lblDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000024")

            '-Device inputs
            Me.lblDigInput.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000011") 'Digital Inputs
            Me.lblInputDescription.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000030")
            Me.ckbInput1Enable.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000031")
            Me.ckbInput2Enable.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000032")
            Me.lblDIAlert1.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000033")

            '-Relais
            Me.lblRelais.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000012") 'Relais
            Me.lblRelais1.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000040")
            Me.lblRelais2.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000041")
            Me.lblRelais3.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000042")
            Me.lblRelais4.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000043")
            Me.lblRelaisDesc.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000044")
            Me.lblRelaisAlarm.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000045")

            '-Logik
            Me.lblLogicTitle.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000013") 'Logic
            Me.btnLoadLogic.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000050")
            Me.btnSaveLogic.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000051")
            Me.btnTest.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000052") 'Test

            '-UART 1g
            Me.LblTitleUART.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000014") 'UART
            Me.Lbl1gRS.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000060")
            Me.lbl1g_protocol.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000061")
            Me.lbl1gBaud.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000062")
            Me.lbl1gDBit.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000063")
            Me.lbl1gSBit.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000064")
            Me.lbl1gPar.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000065")

            '-1-Wire
            Me.lblVirtualKey.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000015") 'VirtualKey
            Me.tbbKey1.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000070") & "        "
            Me.tbbKey2.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000071")
            Me.tbbKey3.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000072")
            Me.tbbKey4.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000073")
            Me.tbbSwitch1.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000074")
            Me.tbbSwitch2.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000075")
            Me.tbbSwitch3.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000076")
            Me.tbbSwitch4.Text = INI.ReadLanguageFile("[form.Alarmcard2]", "000077")

            ' The tags tie each node to a panel kind independently of the translated text; the
            ' indexes 0 to 5 rely on the Add order above.
            TrvSYS.Nodes(0).Tag = eNodes.SysInfo      'SysInfo
            TrvSYS.Nodes(1).Tag = eNodes.Input        'Digital Inputs
            TrvSYS.Nodes(2).Tag = eNodes.Relais       'Relais
            TrvSYS.Nodes(3).Tag = eNodes.Logic        'Logic
            TrvSYS.Nodes(4).Tag = eNodes.UART         'UART
            TrvSYS.Nodes(5).Tag = eNodes.VirtualKey   '1w

            ' Open, close  , Lock  Right
            If Not meRight(Var.eUserRights.WriteToDevice) Then
                BtnOK.Enabled = False
                llChangeAddress.Visible = False
                llDeviceLock.Visible = False
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub
    '-----------------------------------------------------------------------------------------
    Private Sub ReadDevice()
        ' Result is declared outside the loop so the Loop While test at the bottom can read it.
        Dim Result As Protocol.eCODE

        Try

            ' Each pass requests the port again and repeats until a read succeeds or the user
            ' declines to retry.
            Do
                RequestComPort()

                Dim Timeout As Timeout = New Timeout(8000)

                ' Polls the busy flag and pumps window messages with DoEvents so the UI stays
                ' responsive, stopping when the flag clears or the timeout expires.
                While ComportIsUsed = True

                    If Timeout.Expired = True Then
                        Exit While
                    End If

                    System.Windows.Forms.Application.DoEvents()
                End While

                ' The test and the claim happen together under SyncLock Me, so only one caller can
                ' set the flag. If lock comes back True, the port is still busy and this pass
                ' sends nothing.
                Dim lock As Boolean
                SyncLock Me
                    lock = ComportIsUsed

                    If lock = False Then
                        ComportIsUsed = True
                    End If

                End SyncLock

                ' The flag is released right after the command returns, before any UI work.
                If lock = False Then

                    '##################################################
                    Result = Cmd.ReadAlarmConfig(Device.Com, Device.ID, Device.Address, ConfigData)
                    '##################################################

                    ComportIsUsed = False

                    ' RecallLogicLines gets ConfigData's Logic and Lines before ShowProperties
                    ' runs, because ShowProperties copies Data.Lines into txtSource.
                    If Result = Protocol.eCODE.SUCCESS Then

                        Mode = ePropertyMode.Online
                        RecallLogicLines(ConfigData.Logic, ConfigData.Lines)
                        ShowProperties(ConfigData)

                    Else

                        ' Retry goes round the loop again. Any other answer closes the form and
                        ' leaves the loop.
                        Dim answer As MsgBoxResult = MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000082"), MsgBoxStyle.RetryCancel) 'no Answer

                        If answer <> MsgBoxResult.Retry Then ' do not retry, -> exit dialog
                            Me.Close()
                            Exit Do
                        End If

                    End If

                End If

            Loop While Result <> Protocol.eCODE.SUCCESS

        Catch ex As Exception
            ' Clearing the flag on an exception keeps the port from staying claimed.
            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try

    End Sub
    '-----------------------------------------------------------------------------------------
    Private Function ProgramDevice(ByVal Config As tsAlarmConfig) As Boolean
        ' Returns True on a successful write, and also when the user cancels after a failed write.
        ' It stays False when the port stays busy, parsing fails or an exception occurs.
        Dim Result As Protocol.eCODE
        Dim ParseResult As Integer

        Try

            ' Uses the same wait, then claims the flag, exactly as ReadDevice does.
            Dim Timeout As Timeout = New Timeout(8000)

            While ComportIsUsed = True

                If Timeout.Expired = True Then
                    Exit While
                End If

                System.Windows.Forms.Application.DoEvents()
            End While

            Dim lock As Boolean
            SyncLock Me
                lock = ComportIsUsed

                If lock = False Then
                    ComportIsUsed = True
                End If

            End SyncLock

            If lock = False Then

                ' ParseText checks the logic source: 0 means it is valid, and any other value is
                ' shown by ShowStatus, where a negative value names the failing line.
                ParseResult = ParseText(Config.Lines, Config.Logic)

                If ParseResult = 0 Then

                    ' Writing repeats until it succeeds or the user cancels the retry prompt.
                    Do

                        ' The wait cursor stays on during the write; the failure branch and the
                        ' end of the method reset it to Default.
                        Cursor = Cursors.WaitCursor

                        '##################################################
                        Result = Cmd.WriteAlarmConfig(Device.Com, Device.ID, Device.Address, Config)
                        '##################################################


                        If Result = Protocol.eCODE.SUCCESS Then


                            ' ReDim without Preserve throws away the old settings and creates
                            ' exactly four entries, one per relay, filled from the values just
                            ' written.
                            ReDim Var.StrMyUnitDB(Device.Index).RelaisAlarmSettings(3)
                            For i = 0 To 3
                                Var.StrMyUnitDB(Device.Index).RelaisAlarmSettings(i).Enable = Config.RelaisAlertEnable(i)
                                Var.StrMyUnitDB(Device.Index).RelaisAlarmSettings(i).Value = Config.RelaisAlert(i)
                            Next

                            ' Only two entries are created here, filled from the two input alert
                            ' settings.
                            ReDim Var.StrMyUnitDB(Device.Index).LogicAlarmSettings(1)
                            For i = 0 To 1
                                Var.StrMyUnitDB(Device.Index).LogicAlarmSettings(i).Enable = Config.InputAlertEnable(i)
                                Var.StrMyUnitDB(Device.Index).LogicAlarmSettings(i).Value = Config.InputAlert(i)
                            Next

                            lblInfoProg.Visible = True
                            ' Logs event 267 with the name and serial number labels that
                            ' ShowProperties filled in.
                            INI.WriteUserEvt(Now, 267, LblResultGName.Text & " " & LblResultSnr.Text) 'write event for dataloggger
                            ' A system protocol is made if either of the two protocol settings is
                            ' on.
                            If StrHW4Set.bNewUnitProcollOpen = True Or StrHW4Set.bNewUnitProcoll = True Then 'Proklly einschalten
                                makeSysProtokoll()
                            End If

                            ' Set name used as EventLog
                            IniFile.StrUnit(Device.Index).sUnitsName = Config.Username

                            ProgramDevice = True

                        Else
                            Cursor = Cursors.Default

                            ' ParseResult is reused here to hold the message box answer, which is
                            ' then compared with Retry.
                            ParseResult = MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000082"), MsgBoxStyle.RetryCancel) 'Kein Connect

                            If ParseResult <> MsgBoxResult.Retry Then ' do not retry, -> exit dialog
                                ' Cancelling still sets the return value to True before leaving
                                ' the loop.
                                ProgramDevice = True
                                Exit Do
                            End If

                        End If
                    Loop While Result <> Protocol.eCODE.SUCCESS

                Else
                    ' Parse errors mean nothing is written, but the port flag is still cleared
                    ' below.
                    ShowStatus(ParseResult)
                End If

                ComportIsUsed = False
            End If


            Cursor = Cursors.Default

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try

    End Function ' Program Device
    '-----------------------------------------------------------------------------------------
    Public Sub ShowProperties(ByRef Data As tsAlarmConfig)

        ' Offline, the device-only status fields, links and lock texts are hidden, while the FDA
        ' checkbox is shown.
        Try

            If Mode = ePropertyMode.Offline Then
                LblResultRelease.Visible = False
                LblResultSnr.Visible = False

                lblAddress.Visible = False
                lblTime.Visible = False

                ckbFDAAlert.Visible = True

                llChangeAddress.Visible = False
                llUpdateTime.Visible = False
                llClearEvent.Visible = False
                llReadEvent.Visible = False

                llDeviceLock.Visible = False
                lblDeviceLock.Text = ""
                lblDeviceLockStatus.Text = ""

            End If

            '10.012.A- Input
            txtInput1.Text = Data.InputNames(0)
            txtInput2.Text = Data.InputNames(1)
            ckbInput1Enable.Checked = Data.InputAlertEnable(0)
            ckbInput2Enable.Checked = Data.InputAlertEnable(1)
            ' A stored alert value of 0 or 1 becomes the combo index. A value of 2 or more leaves
            ' the current selection unchanged.
            If Data.InputAlert(0) < 2 Then cbDIAlert1.SelectedIndex = Data.InputAlert(0)
            If Data.InputAlert(1) < 2 Then cbDIAlert2.SelectedIndex = Data.InputAlert(1)

            '10.013.A- Relais
            txtRelais1.Text = Data.RelaisNames(0)
            txtRelais2.Text = Data.RelaisNames(1)
            txtRelais3.Text = Data.RelaisNames(2)
            txtRelais4.Text = Data.RelaisNames(3)
            ckbRAlarmEnable1.Checked = Data.RelaisAlertEnable(0)
            ckbRAlarmEnable2.Checked = Data.RelaisAlertEnable(1)
            ckbRAlarmEnable3.Checked = Data.RelaisAlertEnable(2)
            ckbRAlarmEnable4.Checked = Data.RelaisAlertEnable(3)
            If Data.RelaisAlert(0) < 2 Then cbRAlarm1.SelectedIndex = Data.RelaisAlert(0)
            If Data.RelaisAlert(1) < 2 Then cbRAlarm2.SelectedIndex = Data.RelaisAlert(1)
            If Data.RelaisAlert(2) < 2 Then cbRAlarm3.SelectedIndex = Data.RelaisAlert(2)
            If Data.RelaisAlert(3) < 2 Then cbRAlarm4.SelectedIndex = Data.RelaisAlert(3)

            ' 10.014.C- Interface
            If Data.Baudrate = Flex.eBaudrate.Baud_19200 Then cbBaudrate.SelectedIndex = 0
            If Data.Baudrate = Flex.eBaudrate.Baud_57600 Then cbBaudrate.SelectedIndex = 1

            '10.015.A
            txtKey1.Text = Data.VirtualKeyNames(0)
            txtKey2.Text = Data.VirtualKeyNames(1)
            txtKey3.Text = Data.VirtualKeyNames(2)
            txtKey4.Text = Data.VirtualKeyNames(3)

            txtSwitch1.Text = Data.VirtualSwitchNames(0)
            txtSwitch2.Text = Data.VirtualSwitchNames(1)
            txtSwitch3.Text = Data.VirtualSwitchNames(2)
            txtSwitch4.Text = Data.VirtualSwitchNames(3)

            ' VirtualSwitch can be Nothing; in that case the switch buttons keep their current
            ' pushed state.
            If Not Data.Status.VirtualSwitch Is Nothing Then
                tbbSwitch1.Pushed = Data.Status.VirtualSwitch(0)
                tbbSwitch2.Pushed = Data.Status.VirtualSwitch(1)
                tbbSwitch3.Pushed = Data.Status.VirtualSwitch(2)
                tbbSwitch4.Pushed = Data.Status.VirtualSwitch(3)
            End If


            txtUsertext.Text = Data.Username
            ckbFDAAlert.Checked = Data.FDAAlertEnable
            LblResultRelease.Text = Data.Status.Release
            LblResultSnr.Text = Data.Status.SerialNumber
            ' The device name is fixed text and is not taken from Data.
            LblResultGName.Text = "HygroClip Alarm"

            ckbNetInquiry.Checked = Data.NetworkInquiry
            ' Both times are scaled for display, and GetProperties reverses the scaling. For
            ' example, a stored InquiryWaitTime of 50 shows 5, and a stored InvalidTimeout of 5
            ' shows (5-3)*10 = 20, which reads back as 20/10+3 = 5.
            txtWaitTime.Text = Data.InquiryWaitTime / 10
            txtValueTimeout.Text = (Data.InvalidTimeout - 3) * 10


            lblTime.Text = Data.Status.Time
            lblAddress.Text = Data.Status.Address


            '-Device lock- sollte hingehören
            If Mode = ePropertyMode.Online Then

                ' The lock state is stored and shown only when online; offline the lock texts were
                ' already cleared above.
                DeviceLock = Data.Status.DeviceLock

                ' Release is compared as a string, character by character. For example, "V2.1b"
                ' passes, while "V2.1" is shorter and sorts before "V2.1a".
                If Data.Status.Release >= "V2.1a" Then
                    If Data.Status.DeviceLock = False Then
                        Me.lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.sys1b]", "000016")
                        Me.llDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000018") 'Device lock einruecken
                    Else
                        Me.lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.sys1b]", "000017")
                        Me.llDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000019") 'Device unlock einruecken
                    End If
                Else
                    Me.lblDeviceLock.Text = ""
                    Me.lblDeviceLockStatus.Text = ""
                    Me.llDeviceLock.Text = ""
                End If

            End If

            ' When online, an EepromSize other than 1 hides the FDA checkbox and both event links.
            If Data.Status.EepromSize <> 1 And Mode = ePropertyMode.Online Then
                ckbFDAAlert.Visible = False
                llReadEvent.Visible = False
                llClearEvent.Visible = False
            End If

            ' The source lines are shown last, after the status fields.
            txtSource.Lines = Data.Lines

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    '-----------------------------------------------------------------------------------------
    Public Sub GetProperties(ByRef Data As tsAlarmConfig)

        Try
            '10.012.A- Input
            ReDim Data.InputNames(1)
            Data.InputNames(0) = txtInput1.Text
            Data.InputNames(1) = txtInput2.Text

            ReDim Data.InputAlertEnable(1)
            Data.InputAlertEnable(0) = ckbInput1Enable.Checked
            Data.InputAlertEnable(1) = ckbInput2Enable.Checked

            ReDim Data.InputAlert(1)
            ' A combo with no selection stores -1.
            Data.InputAlert(0) = cbDIAlert1.SelectedIndex
            Data.InputAlert(1) = cbDIAlert2.SelectedIndex

            '10.013.A- Relais
            ReDim Data.RelaisNames(3)
            Data.RelaisNames(0) = txtRelais1.Text           ' name1
            Data.RelaisNames(1) = txtRelais2.Text           ' name2
            Data.RelaisNames(2) = txtRelais3.Text           ' name3
            Data.RelaisNames(3) = txtRelais4.Text           ' name4

            ReDim Data.RelaisAlertEnable(3)
            Data.RelaisAlertEnable(0) = ckbRAlarmEnable1.Checked    ' enable1
            Data.RelaisAlertEnable(1) = ckbRAlarmEnable2.Checked    ' enable2
            Data.RelaisAlertEnable(2) = ckbRAlarmEnable3.Checked    ' enable3
            Data.RelaisAlertEnable(3) = ckbRAlarmEnable4.Checked    ' enable4

            ReDim Data.RelaisAlert(3)
            Data.RelaisAlert(0) = cbRAlarm1.SelectedIndex  ' relais1
            Data.RelaisAlert(1) = cbRAlarm2.SelectedIndex       ' relais2
            Data.RelaisAlert(2) = cbRAlarm3.SelectedIndex       ' relais3
            Data.RelaisAlert(3) = cbRAlarm4.SelectedIndex       ' relais4

            ' 10.014.C- Interface
            If cbBaudrate.SelectedIndex = 0 Then Data.Baudrate = Flex.eBaudrate.Baud_19200
            If cbBaudrate.SelectedIndex = 1 Then Data.Baudrate = Flex.eBaudrate.Baud_57600

            '10.015.A

            ReDim Data.VirtualKeyNames(3)
            Data.VirtualKeyNames(0) = txtKey1.Text
            Data.VirtualKeyNames(1) = txtKey2.Text
            Data.VirtualKeyNames(2) = txtKey3.Text
            Data.VirtualKeyNames(3) = txtKey4.Text

            ReDim Data.VirtualSwitchNames(3)
            Data.VirtualSwitchNames(0) = txtSwitch1.Text
            Data.VirtualSwitchNames(1) = txtSwitch2.Text
            Data.VirtualSwitchNames(2) = txtSwitch3.Text
            Data.VirtualSwitchNames(3) = txtSwitch4.Text

            Data.Username = txtUsertext.Text

            Data.NetworkInquiry = ckbNetInquiry.Checked
            ' These reverse the display scaling in ShowProperties. Val returns 0 for text that is
            ' not numeric, so empty wait-time text stores 0 and empty timeout text stores 3.
            Data.InquiryWaitTime = Val(txtWaitTime.Text) * 10
            Data.InvalidTimeout = (Val(txtValueTimeout.Text) / 10) + 3


            Data.FDAAlertEnable = ckbFDAAlert.Checked

            Data.Lines = txtSource.Lines

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub
    '-----------------------------------------------------------------------------------------
    Public Sub ShowStatus(ByVal Result As Integer)

        ' k adds up the character offset of the line to select in txtSource.
        Dim i As Integer
        Dim k As Integer

        Try

            ' Negative results are errors. -10000, -10001 and -10002 have their own messages, and
            ' any other negative value is minus a 1-based source line number.
            If Result < 0 Then


                If Result = -10000 Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000083")) ' not supported
                    Me.StatusBar1.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000085")
                ElseIf Result = -10001 Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000082")) 'no Answer
                    Me.StatusBar1.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000082")
                ElseIf Result = -10002 Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000084"))
                    Me.StatusBar1.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000084")
                Else

                    Me.StatusBar1.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000086") & " " & Format$(Result * -1, "0")

                    For i = 0 To Result * -1 - 2
                        ' The extra 2 counts the carriage return and line feed that end each line
                        ' in the TextBox text.
                        k = k + (txtSource.Lines(i).Length + 2)
                    Next
                    txtSource.SelectionStart = k
                    txtSource.SelectionLength = txtSource.Lines(i).Length
                    txtSource.Focus()
                End If

                ' For every error, the Logic panel is shown so the source text is visible.
                pnlInfo.Visible = False
                pnlInput.Visible = False
                pnlInterface.Visible = False
                pnlLogic.Visible = True
                pnlRelais.Visible = False
                pnlVirtualKey.Visible = False

            Else
                ' A non-negative result shows the success text in the status bar.
                Me.StatusBar1.Text = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000087")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    '-----------------------------------------------------------------------------------------

End Class
