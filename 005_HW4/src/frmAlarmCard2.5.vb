' Handles the alarm card form's logic text, event log and event clearing. Load and save move the
' logic text between a file and txtSource; on save the text goes under a "[LOGIC]" header. Reading
' events and clearing them both use the same com port handshake. RequestComPort is called, then
' the handler waits for Var.ComportIsUsed to drop, then claims the flag under SyncLock and
' releases it once the device command returns. Read events are written to a per-device .evt file
' with CRC-checked lines, which frmEvent then opens.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO


Partial Public Class frmAlarmCard2
    Inherits HW4.MyBaseForm

#Region "Definitions"

#End Region

#Region "Export/Import Logic"
    Private Sub btnLoadLogic_Click(ByVal sender As System.Object, e As System.EventArgs) Handles btnLoadLogic.Click

        Try

            Dim sFilter As String
            sFilter = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim() & " *.TXT|*.TXT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim() & " *.*|*.*"
            OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.Filter = sFilter
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If (OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Dim AlarmConfig As tsAlarmConfig

                ' Only on a successful read are the returned lines shown; txtSource is left
                ' untouched otherwise.
                If (Cmd.ReadAlarmConfigFromFile(OpenFileDialog1.FileName, AlarmConfig)) Then
                    txtSource.Lines = AlarmConfig.Lines
                Else
                    MsgBox(Var.INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.Flex]", "000067"))
                End If
            End If

        Catch ex As Exception
            ' Failures are only logged, not shown to the user.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnSaveLogic_Click(ByVal sender As System.Object, e As System.EventArgs) Handles btnSaveLogic.Click

        Try
            Dim strWriter As StreamWriter
            Dim sFilter As String
            Dim i As Integer

            sFilter = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000089") & " *.TXT|*.TXT|" & Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000094") & " *.*|*.*"
            SaveFileDialog1.Title = Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000090")
            SaveFileDialog1.DefaultExt = "txt"
            SaveFileDialog1.Filter = sFilter
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' Overwrites any existing file (append is False) using the system default code
                ' page; the Finally closes the writer even if a write fails.
                strWriter = New StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
                Try
                strWriter.WriteLine("[LOGIC]")

                For i = 0 To txtSource.Lines.Length - 1
                    strWriter.WriteLine(txtSource.Lines(i))
                Next

                Finally
                    strWriter.Close()
                End Try

            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Read Events"

    'Read Event
    Private Sub llReadEvent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llReadEvent.LinkClicked
        Try

            ' comport should be free
            Call RequestComPort()
            ' Waits while another user holds the port, pumping messages so the UI stays
            ' responsive, and gives up when the Timeout of 8000 expires.
            Dim countComportBusy As New Timeout(8000)
            Do While Var.ComportIsUsed = True
                If countComportBusy.Expired Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop
            ' The check and the set happen together under the lock; if the port is still busy
            ' after the wait, the handler returns silently without reading.
            SyncLock Me ' mark Comport as used
                If Var.ComportIsUsed = True Then Return
                Var.ComportIsUsed = True
            End SyncLock

            Dim Events() As Command.tsFDA
            Dim UserIDs() As Command.tsUserID
            Dim uintError As Command.eCode
            Dim s As String
            uintError = Cmd.ReadAlarmEvents(Device.Com, Device.ID, CByte(Device.Address), Events, UserIDs)
            ' The port is released right after the device call, before any file work, so a later
            ' file error cannot leave it held.
            Var.ComportIsUsed = False
            If uintError = Command.eCode.SUCCESS Then
                ' управление событиями
                Dim sFile As String
                Dim fInfo As FileInfo
                Dim sw As StreamWriter

                sFile = IniFile.StrHW4Set.sDefaultPathEventLoggerFile & "\" & Device.Serial & ".evt"

                fInfo = New FileInfo(sFile)
                ' The file is kept read-only after each write, so that attribute must be cleared
                ' before StreamWriter can overwrite it.
                If (fInfo.Exists()) Then fInfo.Attributes = FileAttributes.Normal

                sw = New StreamWriter(sFile, False, System.Text.Encoding.Default)
                Try
                sw.WriteLine("[#A]")
                Dim i As Integer
                For i = 0 To UserIDs.Length - 1
                    ' Timestamps are counted in 5-second units since 2000-01-01, e.g. 00:01:40 on
                    ' that day is 100 s \ 5 = 20, written "00000020".
                    s = Format(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), UserIDs(i).TimeStamp) \ 5, "00000000") & vbTab
                    s &= UserIDs(i).UserName + vbTab
                    s &= UserIDs(i).HW4ID + vbTab
                    ' Each user line carries its own CRC32, computed over the text before it.
                    s &= Protocol.CRC32(s)
                    sw.WriteLine(s)
                Next
                sw.WriteLine("")

                sw.WriteLine("[#2]")
                Dim CRC As String = ""
                For i = 0 To Events.Length - 1
                    s = Format(i, "0") & vbTab
                    s &= Format(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), Events(i).TimeStamp) \ 5, "00000000") & vbTab
                    s &= Format(CType(Events(i).Code, Byte), "000") & vbTab
                    s &= Format(Events(i).Info, "000") & vbTab
                    ' The CRC is chained: each line's CRC covers the previous line's CRC plus this
                    ' line, so removing or reordering any line breaks every CRC after it.
                    CRC = Protocol.CRC32(CRC & s)
                    s &= CRC
                    sw.WriteLine(s)
                Next
                ' After the For loop, i equals Events.Length, so this closing line takes the next
                ' index (3 events give index 3; no events give 0), with code 999 and the current
                ' time, and continues the CRC chain.
                s = Format(i, "0") & vbTab
                s &= Format(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), Now) \ 5, "00000000") & vbTab
                s &= Format(999, "000") & vbTab
                s &= Format(0, "000") & vbTab
                CRC = Protocol.CRC32(CRC & s)
                s &= CRC

                sw.WriteLine(s)
                Finally
                    sw.Close()
                End Try
                sw = Nothing

                fInfo = New FileInfo(sFile)
                ' Restores read-only protection on the finished file.
                If (fInfo.Exists()) Then fInfo.Attributes = FileAttributes.ReadOnly

                Var.INI.WriteUserEvt(Now, 331, IniFile.StrUnit(Var.StrTrv_.iMem).sUnitsName + " " + IniFile.StrUnit(Var.StrTrv_.iMem).sUnitSerialNumber)
                Var.INI.WriteUserEvt(Now, 332, sFile)

                EventForm = New frmEvent
                EventForm.Visible = True
                ' The new event file is shown from 1900-01-01, which is earlier than any timestamp
                ' written above.
                EventForm.ShowEventData(sFile, New DateTime(1900, 1, 1))
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Releases the port if an exception occurred after it was claimed.
            Var.ComportIsUsed = False
        End Try
    End Sub

    ' Clear Event
    Private Sub llClearEvent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClearEvent.LinkClicked
        Try
            ' When DeviceLock is set, the command is refused before the port is touched.
            If (DeviceLock) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                Return
            End If

            ' comport should be free
            Call RequestComPort()
            Dim countComportBusy As New Timeout(8000)
            Do While Var.ComportIsUsed = True
                If countComportBusy.Expired Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop
            SyncLock Me ' mark Comport as used
                If Var.ComportIsUsed = True Then Return
                Var.ComportIsUsed = True
            End SyncLock

            Dim Result As Command.eCode
            ' Runs device command 22 through Cmd.Test; only a SUCCESS result triggers the
            ' confirmation message and the user event.
            Result = Cmd.Test(Device.Com, Device.ID, CByte(Device.Address), 22)
            Var.ComportIsUsed = False
            If Result = Command.eCode.SUCCESS Then
                MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000091"), , Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000092"))
                Var.INI.WriteUserEvt(Now, 82, LblResultGName.Text & "   " & LblResultSnr.Text)
            End If

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Frees the port on failure, just as the read handler does.
            Var.ComportIsUsed = False
        End Try
    End Sub
#End Region

#Region "PnlLogic Mouse Up"
    Private Sub pnlLogic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLogic.MouseUp
        ' Panel1 is shown only when the release point lies strictly inside its bounds, e.g. with X
        ' = 10 and Width = 50, only X from 11 to 59 qualifies. Nothing here hides it again.
        If e.Location.X > Panel1.Location.X And e.Location.X < (Panel1.Location.X + Panel1.Width) Then
            If e.Location.Y > Panel1.Location.Y And e.Location.Y < (Panel1.Location.Y + Panel1.Height) Then
                Panel1.Visible = True
            End If
        End If
    End Sub
#End Region
End Class
