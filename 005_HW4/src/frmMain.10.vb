' Drives the main window's menus and notifications. When a drop-down opens, its items are enabled,
' relabelled or hidden to match the selected tree node, the license ID and the user's rights.
' Device searches run only after `AbortMonitoring` and after taking the shared `Var.ComportIsUsed`
' flag, which is released when they finish. Online-recording path events and new alarms are passed
' to `m_Alarm`, the OPC error state and a counting "new alarm" label, which `ShowAlarmForm` hides
' again. Most handlers catch every exception and only log it through `Var.Event_Logg`.
Imports System.IO


Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu Events"

#Region "MenuItem Update"

    Private Sub MenuItem300_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem300.DropDownOpening
        Try
            ' `Tag` is read late-bound. A selected node whose `Tag` lacks `FormTypeName` throws
            ' here, and the catch leaves the caption as it was.
            If Not trvMenu.SelectedNode Is Nothing Then
                If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    MenuItem310.Text = Var.INI.ReadLanguageFile("[HW4.Main]", "000310") 'Alle verbundenen Geräte speichern
                Else
                    MenuItem310.Text = Var.INI.ReadLanguageFile("[HW4.Main]", "000311") 'Aktuelles Gerät speichern
                End If
            Else
                MenuItem310.Text = Var.INI.ReadLanguageFile("[HW4.Main]", "000311") 'Aktuelles Gerät speichern
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem200_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem200.DropDownOpening
        Try
            ' Every `ToolStripMenuItem` is first re-enabled, so the checks below only ever disable
            ' items, starting from a known state on each opening. Separators and other item types
            ' are skipped.
            For Each mi As ToolStripItem In MenuItem200.DropDownItems
                If TypeOf mi Is ToolStripMenuItem Then
                    mi.Enabled = True
                End If
            Next

            ' No selection disables both 250 and 260. A `uCtrlSingle` node keeps only 260 enabled,
            ' a `UCtrlNet` node keeps only 250 enabled, and any other node disables both.
            If trvMenu.SelectedNode Is Nothing Then
                MenuItem250.Enabled = False
                MenuItem260.Enabled = False
            ElseIf trvMenu.SelectedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                MenuItem250.Enabled = False
            ElseIf trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                MenuItem260.Enabled = False
            Else
                MenuItem250.Enabled = False
                MenuItem260.Enabled = False
            End If
            ' For license IDs 24 and 20, items 240 and 250 are disabled and `mnuRS485` is hidden.
            ' Nothing in this handler sets `mnuRS485` visible again.
            If IniFile.StrLiscense.ByLiscenseID = 24 Or IniFile.StrLiscense.ByLiscenseID = 20 Then
                MenuItem240.Enabled = False
                MenuItem250.Enabled = False
                mnuRS485.Visible = False
            End If
            ' This runs last, so a user without the AddDeleteDevice right gets every item
            ' disabled, whatever the earlier checks allowed.
            If Not Var.meRight(Var.eUserRights.AddDeleteDevice) Then
                For Each mi As ToolStripItem In MenuItem200.DropDownItems
                    If TypeOf mi Is ToolStripMenuItem Then
                        mi.Enabled = False
                    End If
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem400_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem400.DropDownOpening
        Try
            MenuItem440.Enabled = Var.meRight(Var.eUserRights.AddDeleteDevice)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem100_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem100.DropDownOpening
        Try
            MenuItem110.Enabled = Var.meRight(Var.eUserRights.DownloadData)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "MenuItem Delete"

    Private Sub MenuItem480_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem480.Click
        Try
            Me.MakFreeCod()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem211.Click
        Try
            Me.AbortMonitoring()
            Dim iSi As Boolean
            ' Test-and-set under the lock. `iSi` keeps the flag's previous value, so only a caller
            ' that found the port free goes on to search, and it clears the flag afterwards. This
            ' handler searches with mode 2; the two below use 1 and 4.
            SyncLock Me
                iSi = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock
            If iSi = False Then
                Me.SearchMasterUnits(True, 2, True)
                Var.ComportIsUsed = False
            End If
        Catch ex As Exception
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem212_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem212.Click
        Try
            Me.AbortMonitoring()
            Dim iSi As Boolean
            SyncLock Me
                iSi = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock
            If iSi = False Then
                Me.SearchMasterUnits(True, 1, True)
                Var.ComportIsUsed = False
            End If
        Catch ex As Exception
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem213_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem213.Click
        Try
            Me.AbortMonitoring()
            Dim iSi As Boolean
            SyncLock Me
                iSi = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock
            If iSi = False Then
                Me.SearchMasterUnits(True, 4, True)
                Var.ComportIsUsed = False
            End If
        Catch ex As Exception
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem440_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem440.Click
        ' The `Process` is created outside the `Try`, so the `Dispose` after it runs whether or
        ' not starting `dgdiscvr.exe` from the application directory fails.
        Dim process As New Process
        Try
            Dim processInfo As New ProcessStartInfo(Var.AppDirectory & "\dgdiscvr.exe")
            process.StartInfo = processInfo
            process.Start()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        process.Dispose()
    End Sub

    Private Sub MenuItem270_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem270.Click
        ' Each click creates a new `frmModem` and replaces the reference held in `ModemForm`.
        ' Setting `Owner` keeps the dialog above the main form and minimizes it along with that
        ' form.
        Me.ModemForm = New frmModem
        Me.ModemForm.Owner = Me
        Me.ModemForm.Show()
    End Sub


    Private Sub MenuItem500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem500.Click
        Try
            Me.ShowAlarmForm()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem214_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem214.Click
        Try
            ' `Using` disposes the IP dialog after its result is read. The entered address is
            ' searched only when the dialog closes with OK.
            Using d As New frmEnterIP
                d.ShowDialog()
                If d.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim strIP As String = d.GetIPAddress
                    Me.SearchIPAddress(strIP)
                End If
            End Using
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

    Private Sub OnlineRecording_PortRequest() Handles OnlineRecord.ComPortRequest
        Me.AbortMonitoring()
    End Sub

    Private Sub OnlineRecording_PathNotAvailable(ByVal sender As Object, ByVal e As OnlineRecording.PathEventArgs) Handles OnlineRecord.PathNotAvailable
        ' A missing recording path sets the alarm card status to 2, raises a record error for that
        ' path and, when an OPC object exists, reports a Record error there too.
        Var.sExceptionData.Status_AlarmCard = 2
        m_Alarm.RecordError(True, e.Path)
        If Not Var.MyOPC Is Nothing Then
            Var.MyOPC.UpdateHW4Error(frmOPC.eHW4OPCError.Record)
        End If
    End Sub

    Private Sub OnlineRecording_PathResumed(ByVal sender As Object, ByVal e As OnlineRecording.PathEventArgs) Handles OnlineRecord.PathResumed
        m_Alarm.RecordError(False, e.Path)
    End Sub

    Public Sub OnRecordError(ByVal status As Boolean, ByVal fileName As String)
        m_Alarm.RecordError(status, fileName)
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        ' Double-clicking the tray icon removes it and shows the main form again.
        NotifyIcon1.Visible = False
        Me.Show()
    End Sub



    Private Sub mnuUpdateDevices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUpdateDevices.Click
        Try
            Me.AbortMonitoring()

            Dim Zaehler As Integer
            Dim iSi As Boolean

            ' The same port-flag guard as the search menu items. It is taken once around all three
            ' searches, so none of them overlaps another port use.
            SyncLock Me
                iSi = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then
                    Var.ComportIsUsed = True
                End If
            End SyncLock

            If iSi = False Then
                ' Each loop scans units from index 1 upward and stops at the first unit on one
                ' interface value that has an address set, so each search runs at most once.
                ' Interface 0 searches with mode 1, interface 1 with mode 2, and interface 2 with
                ' mode 4.
                For Zaehler = 1 To IniFile.StrUnit.Length - 1
                    If IniFile.StrUnit(Zaehler).iUnitInterface = 0 And IniFile.StrUnit(Zaehler).sUnitInterfaceAdr > "" Then
                        Me.SearchMasterUnits(True, 1, False)
                        Exit For
                    End If
                Next

                For Zaehler = 1 To IniFile.StrUnit.Length - 1
                    If IniFile.StrUnit(Zaehler).iUnitInterface = 1 And IniFile.StrUnit(Zaehler).sUnitInterfaceAdr > "" Then
                        Me.SearchMasterUnits(True, 2, False)
                        Exit For
                    End If
                Next

                For Zaehler = 1 To IniFile.StrUnit.Length - 1
                    If IniFile.StrUnit(Zaehler).iUnitInterface = 2 And IniFile.StrUnit(Zaehler).sUnitInterfaceAdr > "" Then
                        Me.SearchMasterUnits(True, 4, False)
                        Exit For
                    End If
                Next
                Var.ComportIsUsed = False
            End If
        Catch ex As Exception
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub EXCEPTIONToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXCEPTIONToolStripMenuItem.Click
        Try
            Dim f As Byte = 100
            ' `20 * f` is 2000, which is outside a Byte's 0–255 range. The conversion to `z`
            ' raises `OverflowException` when overflow checking is on, and the catch sends it
            ' through the logging path.
            Dim z As Byte = 20 * f
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LogfileKonvertierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogfileKonvertierenToolStripMenuItem.Click
        Using Dialog As New frmLogFileConvert
            Dialog.ShowDialog()
        End Using
    End Sub

    Private Sub NewAlarmOccured(ByVal sender As Object, ByVal args As NewAlarmEventArgs) Handles m_Alarm.NewAlarm
        ' `NeedsNotification` decides whether the alarm type is shown at all. Calls from other
        ' threads re-enter this method through `Invoke`, so the label is only touched on the UI
        ' thread.
        If m_Alarm.NeedsNotification(args.AlarmType) Then
            If Me.InvokeRequired Then
                Me.Invoke(Sub() NewAlarmOccured(sender, args))
            Else
                ' `Tag` holds how many alarms the label counts. The first alarm shows it with
                ' `Tag` = 1. The second alarm finds it visible, raises the count to 2 and shows
                ' "+2 …". Hiding the label restarts the count at 1.
                If lblNewAlarm.Visible = False Then
                    lblNewAlarm.Text = Var.INI.ReadLanguageFile("[form.Alarm]", "000315")
                    lblNewAlarm.Tag = 1
                    lblNewAlarm.Visible = True
                Else
                    Dim iCount As Integer = CInt(lblNewAlarm.Tag)
                    iCount += 1
                    lblNewAlarm.Tag = iCount
                    lblNewAlarm.Text = String.Format("+{0} {1}", iCount, Var.INI.ReadLanguageFile("[form.Alarm]", "000316"))
                End If
            End If
        End If
    End Sub

    Private Sub ShowAlarmForm()
        ' A new `frmAlarm` is made only when none exists or the old one is hidden. Its
        ' `AlarmConfirmed` event is wired to `m_Alarm` each time one is made. The label is hidden
        ' in every case, which resets the alarm count.
        If (AlarmForm Is Nothing OrElse AlarmForm.Visible = False) Then
            Me.AlarmForm = New frmAlarm
            AddHandler AlarmForm.AlarmConfirmed, AddressOf m_Alarm.AlarmConfirmed
            Me.AlarmForm.Owner = Me
            Me.AlarmForm.Show()
        End If
        Me.lblNewAlarm.Visible = False
    End Sub


    Private Sub ShowOptionDialog()
        Try
            ' The wait cursor covers only the construction of the options form. It is reset before
            ' `ShowDialog`, so the modal dialog is not shown with the busy cursor.
            Me.Cursor = Cursors.WaitCursor
            OptionDialog = New frmExtraMain
            Me.Cursor = Cursors.Default
            Dim oRes As DialogResult = OptionDialog.ShowDialog()
            If oRes = Windows.Forms.DialogResult.OK Then
                ' Only an OK result applies the changes: new alarm settings, refreshed schema list
                ' and chart settings, and Fahrenheit display when `bUnitTemperature` is 1.
                m_Alarm.Settings = OptionDialog.AlarmSettings

                Me.uCtrlSingle.RefreshAlarmSchemaList()
                Me.uCtrlSingle.ChangeChartSetting()

                uCtrlNet.UpdateChartSettings()

                uCtrlNet.UCtrlGroupAdjust1.IsFarenheit = (IniFile.StrHW4Set.bUnitTemperature = 1)

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Fix for RNV-250"

    ''' <summary>
    ''' Copies each alarm-setting serial number into the probe at the same index for unit `index`.
    ''' It returns early when there are no alarm settings, and it expects `Probe` to have at least
    ''' as many entries as `AlarmSettings`.
    ''' </summary>
    Private Sub RefreshProbeSerialnumber(ByVal index As Integer)
        If Var.StrMyUnitDB(index).AlarmSettings Is Nothing Then Exit Sub
        For i As Integer = 0 To Var.StrMyUnitDB(index).AlarmSettings.Length - 1
            Var.StrMyUnitDB(index).MyData.Probe(i).SerialNumber = Var.StrMyUnitDB(index).AlarmSettings(i).SerialNumber
        Next
    End Sub

#End Region

End Class
