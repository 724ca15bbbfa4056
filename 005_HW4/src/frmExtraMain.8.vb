' Writes a settings protocol file from the current control states, keeps the update-interval
' picker on five-second steps, clears cached per-unit data, and edits the folder paths held in
' StrHW4Set. SetPathData copies the stored paths into the text boxes and remembers the synch path
' in _SynchPathBackup. GetPathData writes the boxes back and calls ChangeSynchPath only when the
' synch text differs from that backup. CheckPath and the browse buttons work on the same text
' boxes. The field im carries the last accepted picker value from one dtpUpdate.ValueChanged event
' to the next. The protocol file is written, closed, check-summed, logged as two user events and
' marked read-only, in that order.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports CSharpClasses
Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

    '*******************************************************************
    '*******************************************************************
    '*******************************************************************
    Public Delegate Sub TestAlarmEventHandler()
    '*******************************************************************
    '*******************************************************************
    '*******************************************************************

    Private im As Date

    ''' <summary>
    ''' Builds a plain-text report by reading each control's caption and state. Every fixed label
    ''' comes from the language file, so the report follows the current UI language.
    ''' </summary>
    Private Sub makeProtokoll()

        Try
            Dim i, x As Integer
            Dim wfile As System.IO.StreamWriter
            Dim StarFile As String
            Dim sPath As String
            Dim sName As String = "HW4_Extras"
            Dim sFilePath As String
            ' The setting picks only the extension. The content is written as text in both cases.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                sFilePath = ".doc"
            Else
                sFilePath = ".txt"
            End If
            Dim newfile As System.IO.FileInfo

            sPath = StrHW4Set.sDefaultPathProtokollFile & "\"
            Dim sUser As String
            ' Takes the first number whose file does not exist yet. If HW4_Extras_0.txt and
            ' HW4_Extras_1.txt exist, the loop stops at i = 2 and writes HW4_Extras_2.txt. Str
            ' puts a leading blank before non-negative numbers, so Trim is needed to keep the name
            ' free of spaces.
            For i = 0 To 99999 'bis 99999 Eingabe
                sUser = Str(i).Trim
                StarFile = sPath & sName & "_" & sUser & sFilePath
                If System.IO.File.Exists(StarFile) = False Then
                    Exit For 'neuer Filename verfügbar
                End If
            Next
            '--------------------------------------------------------
            wfile = New System.IO.StreamWriter(StarFile, False, System.Text.Encoding.Default)
            ' The text under key 000009 is written again between every section and serves as the
            ' separator line.
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000000")) 'Log -file
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000010"))
            ' Date and time use the named "Long date" and "Long time" formats, so their layout
            ' follows the current culture.
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000011") & Format(Now, "Long date"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000012") & Format(Now, "Long time"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(TabPage3.Text)
            ' Each checkbox takes a pair of Ifs, and exactly one of them fires. The line is the
            ' caption followed by the text for key 000029 when checked, or 000030 when unchecked.
            ' The same pattern repeats for every checkbox below.
            If CBoxMonitoring.Checked = True Then
                wfile.WriteLine(CBoxMonitoring.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CBoxMonitoring.Checked = False Then
                wfile.WriteLine(CBoxMonitoring.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            ' Only the time part of the pickers is reported, as HH:mm:ss.
            wfile.WriteLine(LblLogg.Text & ": " & Format(dtpIntervall.Value, "HH:mm:ss"))
            wfile.WriteLine(lblUpdate.Text & ": " & Format(dtpUpdate.Value, "HH:mm:ss"))
            If CkBxHW4Err.Checked = True Then
                wfile.WriteLine(CkBxHW4Err.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CkBxHW4Err.Checked = False Then
                wfile.WriteLine(CkBxHW4Err.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If ChkBPWW.Checked = True Then
                wfile.WriteLine(ChkBPWW.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If ChkBPWW.Checked = False Then
                wfile.WriteLine(ChkBPWW.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If ChkBxCeck.Checked = True Then
                wfile.WriteLine(ChkBxCeck.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If ChkBxCeck.Checked = False Then
                wfile.WriteLine(ChkBxCeck.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If ckbTimeSynch.Checked = True Then
                wfile.WriteLine(ckbTimeSynch.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If ckbTimeSynch.Checked = False Then
                wfile.WriteLine(ckbTimeSynch.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If ckbAutoRun.Checked = True Then
                wfile.WriteLine(ckbAutoRun.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If ckbAutoRun.Checked = False Then
                wfile.WriteLine(ckbAutoRun.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(TabPage5.Text)
            ' Records the caption of the language setting and the text shown in LLLQ.
            wfile.WriteLine(lblLanquage.Text & ": " & LLLQ.Text)
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(TabPage2.Text)
            ' One line per path setting, each pairing the label caption with its text box.
            wfile.WriteLine(LblM1.Text & ": " & txtLog.Text) 'Log
            wfile.WriteLine(LblM2.Text & ": " & txtOnlineLog.Text) 'Monitoring
            wfile.WriteLine(LblKnf2.Text & ": " & txtIniPath.Text) 'Configuration
            wfile.WriteLine(lblE1.Text & ": " & txtProtPath.Text) 'Protocol
            wfile.WriteLine(lblE2.Text & ": " & txtLogEventPath.Text) 'Logger Event
            wfile.WriteLine(lblAlarmPath.Text & ": " & txtAlarmPath.Text) 'Alarme Event
            wfile.WriteLine(lblE3.Text & ": " & txtHw4EventPath.Text) 'HW4 Event
            wfile.WriteLine(lblE4.Text & ": " & txtUserEventPath.Text) 'benutzer Event

            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(TabPage7.Text)
            ' The alarm control writes its own block into the same open writer, so this call must
            ' come before Close.
            Me.UCtrlAlarmConfig1.WriteReport(wfile)
            ' Units start at index 1, so element 0 of StrUnit is never reported. Schema 0 writes
            ' the text for key 000514. Any other value writes the name of every schema whose ID
            ' matches, so a unit with no matching schema gets no line.
            For i = 1 To StrUnit.Length - 1
                If StrUnit(i).AlarmSchema = 0 Then
                    wfile.WriteLine(StrUnit(i).sUnitsName.Trim & " (" & StrUnit(i).sUnitSerialNumber & ") = " & INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000514"))
                Else
                    For x = 0 To INI.AlarmSettings.AlarmSchemas.Count - 1
                        If INI.AlarmSettings.AlarmSchemas(x).ID = StrUnit(i).AlarmSchema Then
                            wfile.WriteLine(StrUnit(i).sUnitsName.Trim & " (" & StrUnit(i).sUnitSerialNumber & ") = " & INI.AlarmSettings.AlarmSchemas(x).Name)
                        End If
                    Next
                End If
            Next
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(TabPage6.Text)
            If CkBxElSign.Checked = True Then
                wfile.WriteLine(CkBxElSign.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CkBxElSign.Checked = False Then
                wfile.WriteLine(CkBxElSign.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If CkBxUserSing.Checked = True Then
                wfile.WriteLine(CkBxUserSing.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CkBxUserSing.Checked = False Then
                wfile.WriteLine(CkBxUserSing.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If CkBP.Checked = True Then
                wfile.WriteLine(CkBP.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            End If
            If CkBP.Checked = False Then
                wfile.WriteLine(CkBP.Text & ": " & INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If


            '--------Version------------------------------------------
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            ' The version block lists the values sMeName, sMeDescript and sUserID after their
            ' language labels.
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000021"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000022") & sMeName)
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000023") & sMeDescript)
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000025") & sUserID)
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000026"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000015") & Var.GetHW4Version)
            ' The licence is shown as a two-digit ID and an eight-digit serial, zero-padded. ID 3
            ' with serial 1234 gives "03 00001234".
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & _
                            " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            '----------------------------------------------------------
            If StrHW4Set.bUserControl = True Then
                ' The user section is written only when user control is on. It names the user
                ' event file for the current year, formatted as four digits.
                wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000001")) 'User
                wfile.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
                wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009")) 'User
            End If
            wfile.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000032")) 'Protokoll - Ende
            '------------------------------------------------------------------
            wfile.Close()
            ' The checksum is computed after Close, so it covers the fully flushed file. The file
            ' name is then logged as event 264 and the checksum as event 266.
            Dim ChkSum As String
            ChkSum = INI.AddChkSum(StarFile, False)
            INI.WriteUserEvt(Now, 264, StarFile)
            INI.WriteUserEvt(Now, 266, ChkSum)
            ' Assigning Attributes replaces all existing attributes with ReadOnly alone. This
            ' happens only after the checksum and events are written.
            newfile = New System.IO.FileInfo(StarFile)
            If newfile.Exists Then
                newfile.Attributes = IO.FileAttributes.ReadOnly
            End If
            ' Opens a non-modal viewer for the new file, owned by the main form, when the setting
            ' asks for it.
            If StrHW4Set.bNewUnitProcollOpen Then
                Dim frm As New frmShowTextFile(StarFile)
                frm.Owner = frmMain.GetMainRef
                frm.Show()
            End If

        Catch ex As Exception
            ' Any failure in building the report is only logged, and no report is shown.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Forces the seconds of the update interval onto multiples of 5, using im as the last accepted
    ''' value. Each assignment to dtpUpdate.Value raises this event again. The nested call then sees
    ''' a multiple of 5 and stores it in im.
    ''' </summary>
    Private Sub dtpUpdate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpUpdate.ValueChanged

        Try
            Dim Min As Integer
            ' A one-second step from the spinner is widened to a five-second step in the same
            ' direction.
            If dtpUpdate.Value.Second Mod 5 > 0 Then
                ' Stepping up from im: with im at 10 seconds, a value of 11 becomes 15.
                If dtpUpdate.Value.Second = im.Second + 1 Then
                    dtpUpdate.Value = dtpUpdate.Value.AddSeconds(4)
                ElseIf dtpUpdate.Value.Second = im.Second - 1 Then
                    dtpUpdate.Value = dtpUpdate.Value.AddSeconds(-4)
                ElseIf dtpUpdate.Value.Second = 59 And im.Second = 0 Then
                    dtpUpdate.Value = dtpUpdate.Value.AddSeconds(-4)
                Else
                    ' Any other value that is not a multiple of 5, such as a typed 13 while im is
                    ' 10, is reverted to im.
                    dtpUpdate.Value = im
                End If
            Else
                ' A value already on a multiple of 5 is accepted and becomes the new reference.
                im = dtpUpdate.Value
            End If
            ' Total seconds of the time of day. For example, 00:01:05 gives 65.
            Min = dtpUpdate.Value.Second + dtpUpdate.Value.Minute * 60 + dtpUpdate.Value.Hour * 3600
            ' Enforces a minimum of 5 seconds. 00:00:00 gives Min = 0, so the picker is set to im
            ' plus 5 seconds.
            If Min < 5 Then dtpUpdate.Value = im.AddSeconds(5)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Empties every cached measurement, calculation, relay, battery and signal list of each unit
    ''' from index 1 on. Element 0 is left untouched.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Dim i As Integer
            For i = 1 To StrMyUnitDB.Length - 1
                StrMyUnitDB(i).MyDatumZeit.Clear()
                StrMyUnitDB(i).MyF1MW1.Clear()
                StrMyUnitDB(i).MyF1MW2.Clear()
                StrMyUnitDB(i).MyF1Calc.Clear()
                StrMyUnitDB(i).MyF2MW1.Clear()
                StrMyUnitDB(i).MyF2MW2.Clear()
                StrMyUnitDB(i).MyF2Calc.Clear()
                StrMyUnitDB(i).MyF3MW1.Clear()
                StrMyUnitDB(i).MyF3MW2.Clear()
                StrMyUnitDB(i).MyF3Calc.Clear()
                StrMyUnitDB(i).MyF4MW1.Clear()
                StrMyUnitDB(i).MyF4MW2.Clear()
                StrMyUnitDB(i).MyF4Calc.Clear()
                StrMyUnitDB(i).MyF5MW1.Clear()
                StrMyUnitDB(i).MyF5MW2.Clear()
                StrMyUnitDB(i).MyF5Calc.Clear()
                StrMyUnitDB(i).MyF6MW1.Clear()
                StrMyUnitDB(i).MyF6MW2.Clear()
                StrMyUnitDB(i).MyF6Calc.Clear()
                StrMyUnitDB(i).MyF7MW1.Clear()
                StrMyUnitDB(i).MyF7MW2.Clear()
                StrMyUnitDB(i).MyF7Calc.Clear()
                StrMyUnitDB(i).MyF8D1.Clear()
                StrMyUnitDB(i).MyF8D2.Clear()
                StrMyUnitDB(i).MyF9Formula.Clear()
                StrMyUnitDB(i).Relais1.Clear()
                StrMyUnitDB(i).Relais2.Clear()
                StrMyUnitDB(i).Relais3.Clear()
                StrMyUnitDB(i).Relais4.Clear()
                StrMyUnitDB(i).Relais5.Clear()
                StrMyUnitDB(i).Relais6.Clear()
                StrMyUnitDB(i).Battery.Clear()
                StrMyUnitDB(i).Signal.Clear()
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking CkBP also unchecks CkBP_Open, so CkBP_Open can only stay on while CkBP is on. The
    ''' handler this triggers changes nothing further, so the two handlers do not loop.
    ''' </summary>
    Private Sub CkBP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkBP.CheckedChanged
        If Me.CkBP.Checked = False Then
            Me.CkBP_Open.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Checking CkBP_Open turns CkBP on as well, which keeps the same rule from the other side.
    ''' </summary>
    Private Sub CkBP_Open_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkBP_Open.CheckedChanged
        If Me.CkBP_Open.Checked = True Then
            Me.CkBP.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the path boxes from StrHW4Set in lower case, the same case ShowPathDialog produces.
    ''' </summary>
    Private Sub SetPathData()
        Dim sPath As String
        sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BRASATRA_HW4"

        txtLog.Text = StrHW4Set.sDefaultPathSaveLogFile.ToLower
        txtOnlineLog.Text = StrHW4Set.sDefaultPathMonitoring.ToLower
        txtIniPath.Text = StrHW4Set.sDefaultPathINI.ToLower
        txtSysPath.Text = StrHW4Set.sDefaultPathSYSFile.ToLower
        txtProtPath.Text = StrHW4Set.sDefaultPathProtokollFile.ToLower
        txtLogEventPath.Text = StrHW4Set.sDefaultPathEventLoggerFile.ToLower
        txtAlarmPath.Text = StrHW4Set.AlarmFilePath.ToLower
        txtHw4EventPath.Text = StrHW4Set.sDefaultPathSEventHW4File.ToLower
        txtUserEventPath.Text = StrHW4Set.sDefaultPathSEventUserFile.ToLower
        ' The synch path is the first line of HW4_Synch.txt in the application-data folder. The
        ' same file is written by ChangeSynchPath.
        If IO.File.Exists(sPath & "\HW4_Synch.txt") Then
            Dim wread As New System.IO.StreamReader(sPath & "\HW4_Synch.txt")
            txtSynchPath.Text = wread.ReadLine
            wread.Close()
        Else
            ' With no file, a language hint is shown in gray. txtSynchPath_MouseDown and
            ' btnSynchPath_Click use the gray color to tell the hint from a real path.
            txtSynchPath.Text = INI.ReadLanguageFile("[form.optionHW4]", "000426")
            txtSynchPath.ForeColor = Color.Gray
        End If

        ' Remembers the loaded text so GetPathData can tell whether the synch path was edited.
        _SynchPathBackup = txtSynchPath.Text

    End Sub

    ''' <summary>
    ''' Copies the box contents back into StrHW4Set. sDefaultPathINI is not assigned here; in this
    ''' code only ChangeIniPath sets it.
    ''' </summary>
    Private Sub GetPathData()
        StrHW4Set.sDefaultPathSaveLogFile = txtLog.Text
        StrHW4Set.sDefaultPathMonitoring = txtOnlineLog.Text
        StrHW4Set.sDefaultPathSYSFile = txtSysPath.Text
        StrHW4Set.sDefaultPathProtokollFile = txtProtPath.Text
        StrHW4Set.sDefaultPathEventLoggerFile = txtLogEventPath.Text
        StrHW4Set.AlarmFilePath = txtAlarmPath.Text
        StrHW4Set.sDefaultPathSEventHW4File = txtHw4EventPath.Text
        StrHW4Set.sDefaultPathSEventUserFile = txtUserEventPath.Text

        ' Any difference rewrites HW4_Synch.txt, including a box the user cleared. An untouched
        ' hint is not written.
        If _SynchPathBackup <> txtSynchPath.Text Then
            ChangeSynchPath()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when every checked folder exists. The first missing one throws an
    ''' ApplicationException carrying the path. The Catch shows that path in quotes and the method
    ''' returns False. The log and monitoring boxes are not checked.
    ''' </summary>
    Private Function CheckPath() As Boolean
        Try
            '   selected path
            If Not System.IO.Directory.Exists(txtSysPath.Text) Then Throw New ApplicationException(txtSysPath.Text)
            If Not System.IO.Directory.Exists(txtProtPath.Text) Then Throw New ApplicationException(txtProtPath.Text)
            If Not System.IO.Directory.Exists(txtLogEventPath.Text) Then Throw New ApplicationException(txtLogEventPath.Text)
            If Not System.IO.Directory.Exists(txtAlarmPath.Text) Then Throw New ApplicationException(txtAlarmPath.Text)
            If Not System.IO.Directory.Exists(txtHw4EventPath.Text) Then Throw New ApplicationException(txtHw4EventPath.Text)
            If Not System.IO.Directory.Exists(txtUserEventPath.Text) Then Throw New ApplicationException(txtUserEventPath.Text)
            ' An empty INI path is accepted. Only a non-empty path must exist.
            If Not String.IsNullOrEmpty(txtIniPath.Text) And Not System.IO.Directory.Exists(txtIniPath.Text) Then Throw New ApplicationException(txtIniPath.Text)
            ' The synch path passes when it still shows the hint, is empty, or names an existing
            ' folder.
            If txtSynchPath.Text <> INI.ReadLanguageFile("[form.optionHW4]", "000426") AndAlso _
                      (Not String.IsNullOrEmpty(txtSynchPath.Text) And _
                     Not System.IO.Directory.Exists(txtSynchPath.Text)) Then Throw New ApplicationException(txtSynchPath.Text)


            Return True
        Catch ex As ApplicationException
            MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000424") & vbNewLine & """" & ex.Message & """", MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[form.optionHW4]", "000425"))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Opens a folder browser for the given box. The existing folder is preselected when it exists.
    ''' The box is replaced, in lower case, only on OK, so Cancel keeps the old text.
    ''' </summary>
    Private Sub ShowPathDialog(ByVal TextBoxRef As TextBox)
        Dim ShowDirDialog As New FolderBrowserDialog
        Try
            ShowDirDialog.Description = INI.ReadLanguageFile("[form.optionHW4]", "000150")
            'old selected path
            If Not String.IsNullOrEmpty(TextBoxRef.Text) AndAlso _
               System.IO.Directory.Exists(TextBoxRef.Text) Then ShowDirDialog.SelectedPath = TextBoxRef.Text
            'get path
            If ShowDirDialog.ShowDialog = DialogResult.OK Then
                TextBoxRef.Text = ShowDirDialog.SelectedPath.ToLower
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first, and Cancel returns False without changes. On confirmation it
    ''' writes txtIniPath.Text to HW4_CurrentDirectory.txt in the application-data folder,
    ''' overwriting it, then shows a notice and updates StrHW4Set.sDefaultPathINI. On an exception
    ''' the error is logged and the function falls off the end, returning the Boolean default False.
    ''' </summary>
    Private Function ChangeIniPath(ByVal NewPath As String) As Boolean
        Dim sPath As String
        sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BRASATRA_HW4"
        Try
            '--------------------------------------------------------------------------------------------
            If MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000420"), MsgBoxStyle.OkCancel, INI.ReadLanguageFile("[form.optionHW4]", "000422")) = MsgBoxResult.Cancel Then
                Return False
            End If
            '--------------------------------------------------------------------------------------------
            Dim FileWrite As New System.IO.StreamWriter(sPath & "\HW4_CurrentDirectory.txt", False, System.Text.Encoding.Default)
            FileWrite.WriteLine(txtIniPath.Text)
            FileWrite.Flush()
            FileWrite.Close()
            '------------------------------------------------------------------------------------------------
            MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000421"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.optionHW4]", "000422"))
            '------------------------------------------------------------------------------------------------
            StrHW4Set.sDefaultPathINI = txtIniPath.Text
            Return True
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites HW4_Synch.txt with the box text and shows a notice. A missing folder or a write
    ''' error makes StreamWriter throw, and the error is only logged.
    ''' </summary>
    Private Sub ChangeSynchPath()
        Dim sPath As String
        sPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BRASATRA_HW4"

        Try
            Dim FileWrite As New System.IO.StreamWriter(sPath & "\HW4_Synch.txt", False, System.Text.Encoding.Default)
            FileWrite.WriteLine(txtSynchPath.Text)
            FileWrite.Flush()
            FileWrite.Close()
            MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000421"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.optionHW4]", "000423"))

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each browse button opens ShowPathDialog for its own text box.
    ''' </summary>
    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        ShowPathDialog(txtLog)
    End Sub
    Private Sub btnOnlineLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineLog.Click
        ShowPathDialog(txtOnlineLog)
    End Sub
    Private Sub btnIniPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniPath.Click
        ShowPathDialog(txtIniPath)
    End Sub
    Private Sub btnSysPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSysPath.Click
        ShowPathDialog(txtSysPath)
    End Sub
    Private Sub btnProtPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProtPath.Click
        ShowPathDialog(txtProtPath)
    End Sub
    Private Sub btnLogEventPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogEventPath.Click
        ShowPathDialog(txtLogEventPath)
    End Sub
    Private Sub btnAlarmPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlarmPath.Click
        ShowPathDialog(txtAlarmPath)
    End Sub
    Private Sub btnHw4EventPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHw4EventPath.Click
        ShowPathDialog(txtHw4EventPath)
    End Sub
    Private Sub btnUserEventPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEventPath.Click
        ShowPathDialog(txtUserEventPath)
    End Sub
    ''' <summary>
    ''' After browsing, a real path replaces the gray hint color with black. If the user cancelled
    ''' on the hint, the hint stays gray.
    ''' </summary>
    Private Sub btnSynchPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynchPath.Click
        ShowPathDialog(txtSynchPath)
        If txtSynchPath.Text <> INI.ReadLanguageFile("[form.optionHW4]", "000426") Then
            txtSynchPath.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' The first click on the gray hint clears it, so the user types into an empty box and
    ''' GetPathData does not save the hint text.
    ''' </summary>
    Private Sub txtSynchPath_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSynchPath.MouseDown
        If txtSynchPath.ForeColor = Color.Gray Then
            txtSynchPath.ForeColor = Color.Black
            txtSynchPath.Text = ""
        End If
    End Sub
    '**************************************************************************************
    Public Structure StrHelpCode
        Dim ErrorNr As Integer
    End Structure

End Class
