' Holds the main window's menu and shutdown work: opening a chosen file in the form that fits it,
' sending a support request, deciding whether the window may close, tearing down running activity,
' and removing units or groups. OpenFile picks the form by file extension. For DAT and PRG files
' it also looks at the first lines, at text markers, or at which device property type the XML
' loads into. Unit and group records live in the arrays StrUnit, StrMyUnitDB and StrNetz, and tree
' nodes point into them through their Tag's iMemPos. Each deletion therefore shifts the arrays
' down and rebuilds the tree. Every method catches its exceptions and logs them through
' Var.Event_Logg instead of letting them escape.
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports System.Timers
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports IxlaVia
Imports RoChart
Imports System.Windows.Forms
Imports HW4

Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Close threads"

    ''' <summary>
    ''' The form is closed and cleared so later checks see no progress form. Its dialog is ended
    ''' through its result, also when it is not on screen yet (Close or Dispose of a dialog whose
    ''' window is not mapped yet waits for ever under Mono); ShowDialog then returns and drops the
    ''' window. A form that is not in its dialog is closed and disposed.
    ''' </summary>
    Private Sub CloseProgressform()
        Try
            If ProgressForm IsNot Nothing Then
                If ProgressForm.Modal Then
                    ProgressForm.DialogResult = DialogResult.OK
                Else
                    ProgressForm.Close()
                    ProgressForm.Dispose()
                End If
                ' The field is cleared in both branches, but only if the steps above did not
                ' throw; an exception leaves the old form in the field and is only logged.
                ProgressForm = Nothing
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Menude Functions like new instance or open documents"

    Private Sub OpenFile()
        Dim SFilter As String = ""
        Try
            ' The filter is built as description|pattern pairs, with each description taken from
            ' the language file. "*.*" comes first, so it is the filter shown by default, because
            ' the dialog's FilterIndex starts at 1.
            SFilter = Var.INI.ReadLanguageFile("[HW4.Main]", "000003").Trim & " *.*|*.*|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000001").Trim & " *.XLS|*.XLS|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000002").Trim & " *.LOG|*.LOG|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000004").Trim & " *.EVT|*.EVT|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000005").Trim & " *.DAT|*.DAT|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000018").Trim & " *.PRG|*.PRG|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000007").Trim & " *.TXT|*.TXT|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000009").Trim & " *.ERR|*.ERR|"
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000700").Trim & " *.AL2|*.al2|"
            ' The last pair has no trailing bar. The dialog rejects a Filter string whose parts do
            ' not pair up, and the OpenFile Catch would then only log the error.
            SFilter = SFilter & Var.INI.ReadLanguageFile("[HW4.Main]", "000701").Trim & " *.ALR|*.alr"
            ofd.Filter = SFilter
            ' LastFileOpenPath is Nothing until the first successful pick in this session, so the
            ' first dialog starts in the default INI folder.
            If LastFileOpenPath Is Nothing Then
                ofd.InitialDirectory = StrHW4Set.sDefaultPathINI
            Else
                ofd.InitialDirectory = LastFileOpenPath
            End If
            ' RestoreDirectory makes the dialog put the process's current directory back after it
            ' closes, so relative paths used elsewhere are not moved by the user's browsing.
            ofd.RestoreDirectory = True
            ofd.Multiselect = True
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' With Multiselect on, FileName is the first of the selected files, and the next
                ' dialog starts in that file's folder.
                LastFileOpenPath = Path.GetDirectoryName(ofd.FileName)
                Dim aFiles As New List(Of String)
                ' The extension test is done on the upper-cased name, so "data.log" and "DATA.LOG"
                ' both match.
                For Each sFile As String In ofd.FileNames
                    If sFile.ToUpper.EndsWith("XLS") Then aFiles.Add(sFile)
                    If sFile.ToUpper.EndsWith("LOG") Then aFiles.Add(sFile)
                Next

                ' If any XLS or LOG file was selected, all of them open together in one viewer and
                ' the other selected files are ignored. Otherwise only the first selected file,
                ' ofd.FileName, is dispatched by its extension below.
                If aFiles.Count > 0 Then
                    Cursor = Cursors.WaitCursor
                    Dim frmV2 As New frmViewData2
                    frmV2.Show()
                    frmV2.LoadFiles(aFiles.ToArray)
                    Cursor = Cursors.Default
                Else
                    If ofd.FileName.ToUpper.EndsWith("XLS") Then
                        Cursor = Cursors.WaitCursor
                        Dim frmV2 As New frmViewData2
                        frmV2.Show()
                        frmV2.LoadFiles(New String() {ofd.FileName})
                        Cursor = Cursors.Default


                        Exit Sub
                    End If
                    If ofd.FileName.ToUpper.EndsWith("LOG") Then
                        Cursor = Cursors.WaitCursor
                        Dim frmV2 As New frmViewData2
                        frmV2.Show()
                        frmV2.LoadFiles(New String() {ofd.FileName})
                        Cursor = Cursors.Default

                        Exit Sub
                    End If
                    ' Event files open in a non-modal frmEvent held in the EventForm field. The
                    ' menu for loading previous events is hidden for a file opened this way.
                    If ofd.FileName.ToUpper.EndsWith("EVT") Then
                        EventForm = New frmEvent
                        EventForm.Visible = True
                        EventForm.mnuLoadPreviousEvents.Visible = False
                        EventForm.ShowEventData(ofd.FileName, #1/1/1900#)
                        Exit Sub
                    End If
                    ' A DAT file can be a text device file with a "[DEVICE]" header, an XML device
                    ' configuration, or other text. The first three lines decide which.
                    If ofd.FileName.ToUpper.EndsWith("DAT") Then
                        'Hier überprüfen obs ein XML-file ist

                        'Check for xml file
                        Dim objStreamReader As New StreamReader(ofd.FileName, _
                        System.Text.Encoding.Default)
                        ' The first three lines decide the format. An empty file leaves testDat
                        ' as Nothing, which makes IndexOf below throw; the outer Catch logs this
                        ' and no viewer opens.
                        Dim testDat As String = objStreamReader.ReadLine
                        Dim testDat1 As String = objStreamReader.ReadLine
                        Dim testDat2 As String = objStreamReader.ReadLine
                        objStreamReader.Close()
                        ' A "[DEVICE]" header means the third line names the device type, or the
                        ' second one "HygroLogNT" as HygroLogNT.WritePropertiesToFile writes it.
                        ' Except for "FlexSeries", the names come from the language file, so the
                        ' file must match the current language's device names. An unknown name
                        ' opens nothing.
                        If testDat = "[DEVICE]" Then
                            'AlarmCard
                            If testDat2 = Var.INI.ReadLanguageFile("[DeviceNames]", "000018") Then
                                Dim HW4Info As New frmAlarmCard2(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()

                                'flexSeries
                            ElseIf testDat2 = "FlexSeries" Then
                                Dim HW4Info As New frmFlex(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()

                                'Digital Interface
                            ElseIf testDat2 = Var.INI.ReadLanguageFile("[DeviceNames]", "000017") Then
                                Dim HW4Info As New frmDigiInterface(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()

                                'System
                            ElseIf testDat2 = Var.INI.ReadLanguageFile("[DeviceNames]", "000001") OrElse testDat1 = "HygroLogNT" Then
                                Dim HW4Info As New frmsys(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()
                                'HygroStat
                            ElseIf testDat2 = Var.INI.ReadLanguageFile("[DeviceNames]", "000019") Then
                                Dim HW4Info As New frmHygroStat(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()
                            End If
                        Else
                            'FRAG FOR xml file of the device
                            If testDat.IndexOf("xml") > 1 Then
                                'Search for the right device type
                                Dim ToTest As New HygroClip.DeviceProperties
                                ' The file counts as XML when "xml" appears past index 1 of the
                                ' first line. For example, "<?xml version=..." has it at index 2.
                                ' Candidate property types are then tried with LoadFromXML one
                                ' after another, and the first type that loads picks the form.
                                ' Moving a try therefore changes which form some files open in.
                                Dim ok As Boolean = DeviceBase.LoadFromXML(ofd.FileName, ToTest)
                                If ok Then
                                    'New Endstufe?
                                    Dim sText As String = File.ReadAllText(ofd.FileName)
                                    If sText.Contains("Endstufe") AndAlso Not sText.Contains("<ZeroCompEnable>") Then
                                        ' The same file is loaded into the same type a second
                                        ' time; the text marker "Endstufe" and the field
                                        ' ZeroCompEnable, which only LowDp files hold, separate
                                        ' this form from the LowDp form.
                                        ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest)
                                        If ok Then
                                            Dim er As New frmRoPcb(ofd.FileName)
                                            er.ShowDialog()
                                        End If
                                    Else
                                        ' Here the file loaded as HygroClip but either has
                                        ' ZeroCompEnable or lacks "Endstufe". It must also load as
                                        ' LowDp.DeviceProperties; if that fails, no form opens and
                                        ' no message is shown.
                                        Dim ToTestLowDp As New LowDp.DeviceProperties
                                        ok = DeviceBase.LoadFromXML(ofd.FileName, ToTestLowDp)
                                        If ok Then
                                            Dim er As New frmLowDp(ofd.FileName)
                                            er.ShowDialog()
                                        End If
                                    End If
                                Else
                                    ' Files that do not load as HygroClip are tried as HF5 next.
                                    ' The forms in that branch are then told apart by text
                                    ' markers, not by type.
                                    Dim ToTest1 As New HF5.DeviceProperties
                                    ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest1)
                                    If ok Then
                                        'HF5? or (HF532, HF53, BL954), or PF4
                                        Dim aLine As String = File.ReadAllText(ofd.FileName)
                                        ' "DPressureDecimals" is tested before "Backlight", so a
                                        ' file holding both opens in frmPF4. A file holding
                                        ' neither opens in frmAWD.
                                        If aLine.Contains("DPressureDecimals") Then
                                            Dim er As New frmPF4(ofd.FileName)
                                            er.ShowDialog()
                                        ElseIf aLine.Contains("Backlight") Then
                                            Dim er As New frmHF53(ofd.FileName)
                                            er.ShowDialog()
                                        Else
                                            Dim myInstance As New frmAWD(ofd.FileName)
                                            myInstance.ShowDialog()
                                        End If
                                    Else
                                        ' Each remaining type (HP23, HL20, HM77, HygroLab, PF4,
                                        ' HL1, CRP, C1RP, AwTherm) is tried only after every type
                                        ' above it failed to load.
                                        Dim ToTest2 As New HP23.HP23Properties
                                        ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest2)
                                        If ok Then
                                            Dim er As New frmHP23(ofd.FileName)
                                            er.ShowDialog()
                                        Else
                                            Dim ToTest3 As New HL20.HL20Properties
                                            ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest3)
                                            If ok Then
                                                Dim er As New frmHL20(ofd.FileName)
                                                er.ShowDialog()
                                            Else
                                                Dim ToTest4 As New HM77.HM77Properties
                                                ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest4)
                                                If ok Then
                                                    Dim er As New frmHM77(ofd.FileName)
                                                    er.ShowDialog()
                                                Else
                                                    Dim ToTest5 As New HygroLab.HygroLabProperties
                                                    ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest5)
                                                    If ok Then
                                                        Dim er As New frmHygroLab(ofd.FileName)
                                                        er.ShowDialog()
                                                    Else
                                                        ' PF4.DeviceProperties is tried this late. A PF4
                                                        ' file that already loads as HF5 reaches frmPF4
                                                        ' through the DPressureDecimals marker above.
                                                        Dim ToTest6 As New PF4.DeviceProperties
                                                        ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest6)
                                                        If ok Then
                                                            Dim er As New frmPF4(ofd.FileName)
                                                            er.ShowDialog()
                                                        Else
                                                            Dim ToTest7 As New HL1.HL1DeviceProperties
                                                            ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest7)
                                                            If ok Then
                                                                Dim er As New frmAZHL(ofd.FileName)
                                                                er.ShowDialog()
                                                            Else
                                                                Dim ToTest8 As New CRP.DeviceProperties
                                                                ok = DeviceBase.LoadFromXML(ofd.FileName, ToTest8)
                                                                If ok Then
                                                                    Dim er As New frmCRP(ofd.FileName)
                                                                    er.ShowDialog()
                                                                Else
                                                                    Dim ToTestCop As New C1RP.DeviceProperties
                                                                    ok = DeviceBase.LoadFromXML(ofd.FileName, ToTestCop)
                                                                    If ok Then
                                                                        Dim er As New frmCRP1(ofd.FileName)
                                                                        er.ShowDialog()
                                                                    Else
                                                                        'AwTherm
                                                                        Dim ToTestAwTherm As New AwTherm.AwThermInfo
                                                                        ' Else the root element of Cmd's configuration
                                                                        ' files names the form; any other file returns
                                                                        ' without a form or a message.
                                                                        ok = DeviceBase.LoadFromXML(ofd.FileName, ToTestAwTherm)
                                                                        ' The whole file text is read here even when the
                                                                        ' AwTherm load succeeds. It is only checked for the
                                                                        ' root markers when that load fails.
                                                                        Dim sRoot As String = File.ReadAllText(ofd.FileName)
                                                                        If ok Then
                                                                            Dim f As New frmAwTherm(ofd.FileName)
                                                                            f.ShowDialog()
                                                                        ElseIf sRoot.Contains("<tsIM_Config") Then
                                                                            Dim HW4Info As New frmHygroStat(ofd.FileName)
                                                                            HW4Info.ShowDialog()
                                                                            HW4Info.Dispose()
                                                                        ElseIf sRoot.Contains("<tsProperties") Then
                                                                            Dim HW4Info As New frmDigiInterface(ofd.FileName)
                                                                            HW4Info.ShowDialog()
                                                                            HW4Info.Dispose()
                                                                        ElseIf sRoot.Contains("<tsAlarmConfig") Then
                                                                            Dim HW4Info As New frmAlarmCard2(ofd.FileName)
                                                                            HW4Info.ShowDialog()
                                                                            HW4Info.Dispose()
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            ElseIf testDat.StartsWith("[") Then
                                ' A non-XML DAT file without the "[DEVICE]" header goes to the
                                ' system form when it is text; frmFlex's Save writes the property
                                ' block alone.
                                Dim HW4Info As New frmsys(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()
                            Else
                                ' Any other DAT file whose first line neither has "xml" past index
                                ' 1 nor starts with "[" is handed to frmFlex.
                                Dim HW4Info As New frmFlex(ofd.FileName)
                                HW4Info.ShowDialog()
                                HW4Info.Dispose()
                            End If
                        End If
                        ' DAT handling always ends here, whether or not a form was opened.
                        Exit Sub
                    End If
                    If ofd.FileName.ToUpper.EndsWith("PRG") Then
                        Dim testclien As New HP23.DeviceLogSettings
                        Dim ok As Boolean
                        ' A PRG file that loads as HP23.DeviceLogSettings opens the HP23 log form.
                        ' Every other PRG file, including non-XML text, goes to frmProgrammingNT.
                        ok = DeviceBase.LoadFromXML(ofd.FileName, testclien)
                        If ok Then
                            Dim HP23Log As New frmHP23Log(ofd.FileName)
                            HP23Log.ShowDialog()
                        Else

                            Dim HW4Info As New frmProgrammingNT(ofd.FileName)
                            HW4Info.ShowDialog()
                            HW4Info.Dispose()
                        End If
                        Exit Sub
                    End If
                    ' TXT, ERR and DOC files share the non-modal text viewer. DOC has no entry in
                    ' the filter, so it can only be picked through "*.*".
                    If ofd.FileName.ToUpper.EndsWith("TXT") Then
                        Dim TextForm As New frmShowTextFile(ofd.FileName)
                        TextForm.Show()
                        Exit Sub
                    End If
                    If ofd.FileName.ToUpper.EndsWith("ERR") Then
                        Dim TextForm As New frmShowTextFile(ofd.FileName)
                        TextForm.Show()
                        Exit Sub
                    End If
                    If ofd.FileName.ToUpper.EndsWith("DOC") Then
                        Dim TextForm As New frmShowTextFile(ofd.FileName)
                        TextForm.Show()
                        Exit Sub
                    End If
                    ' Both alarm file types open a frmAlarm owned by the main window, so it stays
                    ' above the main window and closes with it. Only AL2 files also report
                    ' confirmations to m_Alarm.
                    If ofd.FileName.ToUpper.EndsWith("ALR") Then
                        Dim frm_Alarm As New frmAlarm(ofd.FileName)
                        frm_Alarm.Owner = Me
                        frm_Alarm.Show()
                        Exit Sub
                    End If
                    If ofd.FileName.ToUpper.EndsWith("AL2") Then
                        Dim frm_Alarm As New frmAlarm(ofd.FileName)
                        ' The handler is bound to the current m_Alarm instance, which must not be
                        ' Nothing at this point.
                        AddHandler frm_Alarm.AlarmConfirmed, AddressOf m_Alarm.AlarmConfirmed
                        frm_Alarm.Owner = Me
                        frm_Alarm.Show()
                        Exit Sub
                    End If
                    ' Reached for any first file whose extension matched none of the branches
                    ' above; the user gets a language-file message and no form opens.
                    MsgBox(Var.INI.ReadLanguageFile("[Error.Message]", "000010"))
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    Private Sub AskSupport()
        Try
            ' The base request text comes from the language file, and the query fields below are
            ' appended to it. Trimming is skipped for an empty string, which then gets the fields
            ' appended unchanged.
            Dim sTo As String = Var.INI.ReadLanguageFile("[HW4URL]", "000003")
            If sTo.Length > 0 Then
                sTo = sTo.Trim()
            End If
            sTo = sTo & "&SoftName=HW4"
            sTo = sTo & "&VersionNr=" & Var.GetHW4Version()
            ' The serial is written as a 2-digit ID, an 8-digit serial number and a 5-digit key,
            ' separated by spaces. For example, ID 3, serial 1234 and key 56 give "03 00001234
            ' 00056".
            sTo = sTo & "&SoftwareSerial=" & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000") & " " & Format(StrLiscense.lLiscenseKey, "00000")
            sTo = sTo & "&Firma=" & StrLiscense.sLiscenseCompany
            sTo = sTo & "&Name=" & StrLiscense.sLiscenseUser
            sTo = sTo & "&email=" & StrLiscense.sLiscenseEmail
            Try
                ' Process.Start with a plain string hands it to the shell's default handler for
                ' that kind of text.
                Process.Start(sTo)
            Catch ex As Exception
                ' If the shell cannot start the request, the update flag is cleared and the method
                ' returns without logging. Only errors while building the text reach the outer
                ' Catch.
                brasatraINFO.sUpdateHW4 = False
                Exit Sub
            End Try

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Function VerifyFormClose() As Boolean
        ' The result starts as False. An exception therefore returns False and keeps the window
        ' open.
        VerifyFormClose = Nothing
        Try
            Dim i As Integer
            Dim bIsActive As Boolean = False

            ' Scanning starts at index 1, so slot 0 of StrUnit is never checked for active
            ' recordings.
            For i = 1 To UBound(StrUnit)
                Dim o As ProbeRecordSetting
                For Each o In StrUnit(i).RecordSettings
                    If o.Activated = True Then
                        bIsActive = True
                    End If
                Next
                ' The outer loop stops at the first unit that has any activated recording setting.
                If bIsActive = True Then Exit For
            Next
            ' In read-only mode active recordings are ignored, and closing goes on without asking.
            If Var.INI.ReadOnlyMode Then
                bIsActive = False
            End If
            If bIsActive Then
                ' Answering No keeps bIsActive True, so the close is refused. Yes lets it go on
                ' while recordings are active.
                If MsgBox(Var.INI.ReadLanguageFile("[Error.Message]", "000014"), MsgBoxStyle.YesNo, Var.INI.ReadLanguageFile("[HW4.Global]", "000003")) = MsgBoxResult.No Then
                    bIsActive = True
                Else
                    bIsActive = False
                End If
            End If
            ' True means the window may close.
            Return Not bIsActive
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Ends the local server of the first-generation USB dongle (gp_winserv, started by
    ''' DalreFen.StartGPWinService) together with HW4.
    ''' </summary>
    Private Sub StopServer()
        Try
            ' The HasExited check skips servers that ended during enumeration. The first Kill that
            ' throws ends the loop, and the error is logged.
            For Each Server As Process In Process.GetProcessesByName("gp_winserv")
                If Not Server.HasExited Then Server.Kill()
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub DoShutdownPreprocessing()
        Try
            ' The steps run from sources of activity (timer, threads, monitoring, dongle servers,
            ' synchronization) to saving window, tree and INI state, with COM ports closed last.
            ' The single Try means an exception at any step skips every later one, including
            ' INI.SaveAll.
            TmrComportAll.Stop()
            RunControlThread.Abort()
            TimeControlThread.Abort()
            AbortMonitoring()
            ' The Dalrefen thread is aborted only when it exists and is still running.
            If _DalrefenThread IsNot Nothing AndAlso _DalrefenThread.IsAlive Then
                _DalrefenThread.Abort()
            End If
            StopServer()

            ' FG2 
            DalreFenFG2.ShutdownNetDongleServer()

            ' Shutdown synchronization if used
            If StrHW4Set.HW4SynchEnable And HW4SynchStatus Then
                ' And evaluates both operands; synchronization is released only when it is enabled
                ' in the settings and HW4SynchStatus is set.
                ReleaseHW4Synch()
            End If

            ' Save Window State
            If Me.WindowState = FormWindowState.Normal Then
                ' In Normal state the live bounds are stored. Otherwise RestoreBounds gives the
                ' bounds the window had before it was maximized or minimized, so a window closed
                ' maximized stores its earlier size together with Maximized = True.
                StrHW4Set.Left = Me.Left
                StrHW4Set.Top = Me.Top
                StrHW4Set.Width = Me.Width
                StrHW4Set.Height = Me.Height
            Else
                StrHW4Set.Left = Me.RestoreBounds.Left
                StrHW4Set.Top = Me.RestoreBounds.Top
                StrHW4Set.Width = Me.RestoreBounds.Width
                StrHW4Set.Height = Me.RestoreBounds.Height
            End If

            ' A minimized window stores Maximized = False together with its restore bounds.
            If Me.WindowState = FormWindowState.Maximized Then
                StrHW4Set.Maximized = True
            Else
                StrHW4Set.Maximized = False
            End If

            'Expand or Collaps all groups if at last minute before closing
            Dim nGroups As TreeNode
            ' Top-level nodes are either groups (UCtrlNet) with unit nodes under them, or units
            ' placed directly at the top. Each node's expanded state is written into the record
            ' its Tag's iMemPos points to. The Tag members are read late-bound, and only the group
            ' index is range-checked.
            For Each nGroups In trvMenu.Nodes
                If nGroups.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    If nGroups.Tag.iMemPos < StrNetz.Length Then
                        StrNetz(nGroups.Tag.iMemPos).Expanded = nGroups.IsExpanded
                    End If
                    Dim n As TreeNode
                    For Each n In nGroups.Nodes
                        If n.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                            StrUnit(n.Tag.iMemPos).Expanded = n.IsExpanded
                        End If
                    Next
                End If
                If nGroups.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    StrUnit(nGroups.Tag.iMemPos).Expanded = nGroups.IsExpanded
                End If
            Next
            ' Each embedded control saves its own last settings before the INI data is written
            ' below.
            If Me.uCtrlNet IsNot Nothing Then
                uCtrlNet.SaveLastSetting()
            End If
            If Me.uCtrlSingle IsNot Nothing Then
                Me.uCtrlSingle.SaveCurrentSettings()
            End If
            'Shutdown the open connections to devices
            If MyOPC IsNot Nothing Then
                ' The OPC server object is disposed before its thread is aborted. An already
                ' aborted thread is not aborted again.
                MyOPC.Dispose()
            End If
            If Me.OPCThread IsNot Nothing Then
                If Not Me.OPCThread.ThreadState = System.Threading.ThreadState.Aborted Then
                    Me.OPCThread.Abort()
                End If
            End If
            ' Alarms no longer needed are ended and m_Alarm is cleared. Code that uses m_Alarm
            ' afterwards, such as the AL2 handler binding in OpenFile, needs it set again.
            m_Alarm.EndUnusedAlarms()
            m_Alarm = Nothing
            'Save the INI and exit
            INI.SaveAll()
            CloseComPorts()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "delete Group or Unit"

    Private Sub DeleteSelectedUnit()
        Try
            Dim iMemPos As Integer
            Dim iWhileCounter As Integer
            ' Monitoring is ended first, since every StrUnit position from iMemPos upward changes
            ' below.
            AbortMonitoring()
            ' The selected node must be a unit node. DeleteUnit checks this before calling.
            iMemPos = CType(trvMenu.SelectedNode.Tag.iMemPos, Integer)
            ' The user event (code 290) and the OPC tag removal both use the serial number, so
            ' they run before the record is overwritten by the shift.
            INI.WriteUserEvt(Now, 290, StrUnit(iMemPos).sUnitSerialNumber)
            'delete tags
            If MyOPC IsNot Nothing Then
                MyOPC.RemoveTags(StrUnit(iMemPos).sUnitSerialNumber, False)
            End If
            uCtrlAwAwTherm.DeviceDeleted(iMemPos)
            'Strukturarray aktualisieren
            If iMemPos < (StrUnit.Length - 1) Then
                ' Both arrays move down by one from the deleted slot and must stay the same
                ' length. For example, with StrUnit(0..4) and iMemPos 2, slots 2 and 3 receive 3
                ' and 4, then ReDim drops slot 4. Deleting the last slot skips the loop and only
                ' shrinks.
                For iWhileCounter = iMemPos To StrUnit.Length - 2
                    StrUnit(iWhileCounter) = StrUnit(iWhileCounter + 1)
                    StrMyUnitDB(iWhileCounter) = StrMyUnitDB(iWhileCounter + 1)
                Next
            End If
            ' This keeps StrTrv_.iMem in step with the shift. With iMem 3, deleting slot 2 moves
            ' it to 2, the same record's new place. Deleting slot 3 itself also gives 2.
            If iMemPos <= StrTrv_.iMem Then
                StrTrv_.iMem -= 1
            End If
            ReDim Preserve StrUnit(StrUnit.Length - 2)
            ReDim Preserve StrMyUnitDB(StrMyUnitDB.Length - 2)
            ' A length of 1 leaves only slot 0, which VerifyFormClose's scan also skips, so the
            ' virtual unit is switched off when no real units remain.
            If StrUnit.Length = 1 Then
                Virtual_Unit(False)
            End If

            ' The tree is rebuilt from the shrunk arrays, so every node's iMemPos matches the new
            ' positions before the controls are reset.
            setTreeView()

            uCtrlSingle.resetMe()
            uCtrlNet.InvalidateNet()
            If trvMenu.SelectedNode IsNot Nothing Then
                If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    ' If the rebuilt tree's selection is a group, its network view is rebuilt for
                    ' that GroupID.
                    uCtrlNet.MakeNewNet(DirectCast(trvMenu.SelectedNode.Tag, Var.MyNewChild).GroupID)
                End If
            End If
            INI.WriteIniFile()
            ' The first node is selected last, after the INI file already holds the reduced unit
            ' list.
            trvMenu.SelectedNode = trvMenu.Nodes.Item(0)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub DeleteGroup()
        Try
            ' Only group nodes are handled; any other selected node makes this method do nothing.
            If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                'Kontrollieren ob noch Units drunter hängen
                If trvMenu.SelectedNode.Nodes.Count > 0 Then
                    ' A group that still has unit nodes under it is refused with a message, so
                    ' units are never left pointing at a removed group.
                    Dim sMessageTitle As String = INI.ReadLanguageFile("[HW4.Main]", "000022")
                    MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000721"), MsgBoxStyle.OkOnly, sMessageTitle)
                    Exit Sub
                End If
                'Netz löschen
                Dim i As Integer
                Dim iMemPos As Integer
                iMemPos = DirectCast(trvMenu.SelectedNode.Tag, Var.MyNewChild).iMemPos
                ' StrNetz is shifted down from the deleted slot the same way as StrUnit in
                ' DeleteSelectedUnit. For example, with StrNetz(0..2) and iMemPos 0, slots 0 and 1
                ' receive 1 and 2, then the last slot is dropped.
                If iMemPos < StrNetz.Length - 1 Then
                    For i = iMemPos To StrNetz.Length - 2
                        StrNetz(i) = StrNetz(i + 1)
                    Next
                End If
                ReDim Preserve StrNetz(StrNetz.Length - 2)
                ' The tree is rebuilt with the deleted node's parent before the INI file is
                ' written.
                setTreeView(trvMenu.SelectedNode.Parent)
                INI.WriteIniFile()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub DeleteUnit()
        Try
            ' Only unit nodes are handled, which also satisfies DeleteSelectedUnit's precondition
            ' that the selection is a unit.
            If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                Dim iMemPos As Integer = trvMenu.SelectedNode.Tag.iMemPos
                Dim ProbeSetting As ProbeRecordSetting
                Dim bIsActive As Boolean = False
                ' The loop checks every recording setting of the unit, so one active setting
                ' anywhere blocks the delete.
                For Each ProbeSetting In StrUnit(iMemPos).RecordSettings
                    If ProbeSetting.Activated = True Then
                        bIsActive = True
                    End If
                Next
                ' An active recording stops the delete with a message before the user is asked
                ' anything.
                If bIsActive Then
                    MsgBox(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044") & "!")
                    Exit Sub
                End If
                ' Only a Yes answer deletes; any other answer leaves the unit and the arrays
                ' unchanged.
                If MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000011"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DeleteSelectedUnit()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
