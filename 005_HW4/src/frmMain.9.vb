' Handlers in this part of the main form react to menu, context-menu, tree and room-layout events
' by opening dialogs, editing the device tree and setting which commands are visible or enabled.
' Device state lives in the shared arrays StrUnit and StrNetz, and StrTrv_.iMem selects the
' current unit. Rights from meRight and the licence ID are checked each time a menu opens.
' Room-layout double clicks go to RoomLayout_DialogRequest, which picks a form type from the
' unit's type strings and passes it to ShowDialogForm. ShowDialogForm waits for that form's
' communication to settle, offers retries, and shows the form only on success.
Imports HW4.Var
Imports HW4.IniFile
Imports System.Threading
Imports HW4.uCtrlNet
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.ComponentModel
Imports HW4.MyBaseForm
Imports HW4.uctrlRoomLayoutLabel

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Designer"

#End Region

#Region "Suchfunktionen"

    Private Sub MenuItem455_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem455.Click
        Try
            ' When the user-event option is off, the menu item does nothing.
            If (INI.StrHW4Set.bUserControl = False) Then
                Exit Sub
            End If
            ' The file name carries the current year, zero-padded to four digits by the "0000"
            ' format, so year 7 gives HW4USER_0007.evt.
            Dim path As String = INI.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt"
            Dim file As New FileInfo(path)
            If file.Exists Then
                ' A new event form is created on each click and assigned to the shared EventForm
                ' field. It is shown modeless and then filled with user events starting at the HW4
                ' start time.
                EventForm = New frmEvent
                EventForm.Visible = True
                EventForm.ShowUserEvents(INI.GetHW4StartTime)
            Else
                ' With no event file for the current year, only a localized notice is shown.
                MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000318"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuGenerateCRC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGenerateCRC.Click

        Try
            ' Multiselect lets several language files be signed in one pass. Each file is handled
            ' on its own inside the loop.
            ofd.Filter = "Sprachdateien (*.TXT)|*.TXT;*.txt"
            ofd.InitialDirectory = AppDirectory & "\language"
            ofd.Multiselect = True
            If Not ofd.ShowDialog = DialogResult.OK Then Exit Sub
            For Each datei As String In ofd.FileNames
                Dim SourceString As String
                Dim enc As Encoding = Encoding.Default
                ' With BOM detection on, CurrentEncoding after ReadToEnd holds the detected
                ' encoding, with Encoding.Default as the fallback. The file is later written back
                ' in that same encoding.
                Using reader As StreamReader = New StreamReader(datei, Encoding.Default, True)
                    SourceString = (reader.ReadToEnd())
                    enc = reader.CurrentEncoding
                End Using
                ' Splitting on LF and then stripping a trailing CR from each piece handles LF and
                ' CRLF files alike. Trim first drops blank space at both ends of the whole text,
                ' so no empty trailing line is kept.
                Dim SourceArray As String() = SourceString.Trim.Split(CType(vbLf, Char))
                Dim I As Integer
                For I = 0 To SourceArray.Length - 1
                    If SourceArray(I).EndsWith(vbCr) Then
                        SourceArray(I) = SourceArray(I).Remove(SourceArray(I).Length - 1, 1)
                    End If
                Next

                ' The checksum covers the untrimmed text up to, but not including, the
                ' "[SIGNATURE]" marker, line breaks included. With no marker, IndexOf returns -1
                ' and Substring throws, so the catch logs the error, shows the error box and
                ' leaves the file unwritten.
                SourceString = SourceString.Substring(0, SourceString.IndexOf("[SIGNATURE]"))

                Dim strCRC As String = Protocol.CRC32(SourceString)
                ' The line right after the first "[SIGNATURE]" line is replaced by the checksum.
                ' For "A\r\nB\r\n[SIGNATURE]\r\nold", the CRC is taken over "A\r\nB\r\n", and the
                ' lines A, B, [SIGNATURE], old become A, B, [SIGNATURE] and the CRC. If the marker
                ' is the last line, the index I + 1 is out of range and the catch handles it.
                For I = 0 To SourceArray.Length - 1
                    If SourceArray(I) = "[SIGNATURE]" Then
                        SourceArray(I + 1) = strCRC
                        Exit For
                    End If
                Next
                ' Overwrites the file. WriteLine ends every line, including the last, with the
                ' file's own line break, over which the checksum was made.
                Using writer As StreamWriter = New StreamWriter(datei, False, enc)
                    ' The line break is chosen from the signed part only: CRLF if any CRLF appears
                    ' before the marker, otherwise LF.
                    writer.NewLine = IIf(SourceString.Contains(vbCrLf), vbCrLf, vbLf)
                    For I = 0 To SourceArray.Length - 1
                        writer.WriteLine(SourceArray(I))
                    Next I
                End Using
            Next
        Catch exp As Exception
            Event_Logg(exp.Message, exp.StackTrace)
            MsgBox("Fehler beim erstellen der Datei")
        End Try
    End Sub

#End Region 'Menu

#Region "eigene Funktionen"

    Private Sub cmSearchSlaves_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmSearchSlaves.Click
        ' Search items pass True to SearchSlaveDevice, and update items pass False.
        SearchSlaveDevice(True)
    End Sub

    Private Sub cmUpdateSlaves_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmUpdateSlaves.Click
        SearchSlaveDevice(False)
    End Sub
    Private Sub mnuSearchSlave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchSlaveDevice(True)
    End Sub

    Private Sub mnuUpdateSlaves1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateSlaves1.Click

        SearchSlaveDevice(False)
    End Sub

    Private Sub mnuRS485_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRS485.DropDownOpening

        ' Updating slaves is offered only when the current unit has an empty master interface
        ' address.
        If StrUnit(StrTrv_.iMem).sMasterInterfaceAdr = "" Then
            mnuUpdateSlaves1.Enabled = True
        Else
            mnuUpdateSlaves1.Enabled = False
        End If

        Dim bCanBeRS485Master As Boolean = False

        ' Index 0 of StrUnit is skipped. Or does not short-circuit, so every unit from 1 upward is
        ' asked. With only element 0, the loop does not run and the RS485 search stays disabled.
        For Me_ As Integer = 1 To UBound(StrUnit)
            bCanBeRS485Master = bCanBeRS485Master Or frmRS485Search.DeviceCanBeRS485Master(Me_)
        Next
        mnuSearchRS485.Enabled = bCanBeRS485Master

    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenu1.Opening
        Try
            ' The node under the point where the menu opened is used, not the selected node. A
            ' right click can open the menu over a node other than the selected one.
            Dim mLocation As Point = ContextMenu1.Location
            Dim Client As Point = trvMenu.PointToClient(mLocation)
            Dim myNode As TreeNode = trvMenu.GetNodeAt(Client)

            If myNode Is Nothing Then
                cmAddGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000020")
            Else
                ' Tag is read late-bound. A node whose Tag has no FormTypeName throws, and the
                ' catch logs it, leaving the menu as far as it had been updated.
                If myNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    cmAddGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000020")
                Else
                    cmAddGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000021")
                End If
            End If

            If trvMenu.SelectedNode Is Nothing Then
                cmDeleteGroup.Visible = False
                cmDeleteUnit.Visible = False
                cmRename.Visible = False
                cmSearchSlaves.Visible = False
                cmUpdateSlaves.Visible = False
                cmMoveToGroup.Visible = False
            Else
                ' Visibility follows the kind of selected node. Single units get delete, move and
                ' slave commands. Group nodes (HW4.UCtrlNet) get delete-group and rename. Any
                ' other node hides them all.
                If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    cmDeleteGroup.Visible = False
                    cmDeleteUnit.Visible = True
                    cmRename.Visible = False
                    ToolStripMenuItem2.Visible = True
                    cmMoveToGroup.Visible = True
                    ' Slave commands appear only for a unit whose master interface address is
                    ' empty, the same rule as the RS485 drop-down.
                    If StrUnit(StrTrv_.iMem).sMasterInterfaceAdr = "" Then
                        cmSearchSlaves.Visible = True
                        cmUpdateSlaves.Visible = True
                    Else
                        cmSearchSlaves.Visible = False
                        cmUpdateSlaves.Visible = False
                    End If

                ElseIf trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    cmDeleteGroup.Visible = True
                    cmDeleteUnit.Visible = False
                    cmRename.Visible = True
                    cmSearchSlaves.Visible = False
                    cmUpdateSlaves.Visible = False
                    ToolStripMenuItem2.Visible = False
                    cmMoveToGroup.Visible = False
                Else
                    cmDeleteGroup.Visible = False
                    cmDeleteUnit.Visible = False
                    cmRename.Visible = False
                    cmSearchSlaves.Visible = False
                    cmUpdateSlaves.Visible = False
                    cmMoveToGroup.Visible = False
                End If
            End If
            ' Verwaltungsrechte
            If meRight(eUserRights.AddDeleteDevice) = False Then
                cmAddGroup.Enabled = False
                cmDeleteGroup.Enabled = False
                cmDeleteUnit.Enabled = False
                cmRename.Enabled = False
                cmSearchSlaves.Enabled = False
                cmUpdateSlaves.Enabled = False
                cmMoveToGroup.Enabled = False
            Else
                cmAddGroup.Enabled = True
                cmDeleteGroup.Enabled = True
                cmDeleteUnit.Enabled = True
                cmRename.Enabled = True
                cmSearchSlaves.Enabled = True
                cmUpdateSlaves.Enabled = True
                cmMoveToGroup.Enabled = True
            End If
            ' This check comes last so that, for licence IDs 24 and 20, it overrides the
            ' visibility set above.
            If (strLiscense.ByLiscenseID = 24) Or (strLiscense.ByLiscenseID = 20) Then
                cmAddGroup.Visible = False
                cmSearchSlaves.Visible = False
                cmUpdateSlaves.Visible = False
                cmMoveToGroup.Visible = False
                ToolStripMenuItem1.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Locks/Unlock controls in options based on attendant's user rights
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UserRightChangedHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' A rights change while logged in restarts the password re-entry timer. Each control is
        ' read-only when the global read-only mode is on or the user lacks that control's right.
        If UserOK Then ReEnterPasswordTime = Now
        uCtrlNet.UCtrlRoomLayout1.ReadOnlyMode = INI.ReadOnlyMode Or Not meRight(eUserRights.OpenOptions)
        uCtrlNet.UCtrlGroupAdjust1.ReadOnlyMode = INI.ReadOnlyMode Or Not meRight(eUserRights.Adjust)
        uCtrlSingle.UCtrlLogConfig1.ReadOnlyMode = INI.ReadOnlyMode Or Not meRight(eUserRights.OnlineLogging)
        ' Both log-config controls and the auto-download control depend on the OnlineLogging
        ' right.
        uCtrlNet.UCtrlLogConfig1.ReadOnlyMode = INI.ReadOnlyMode Or Not meRight(eUserRights.OnlineLogging)
        uCtrlSingle.UCtrlAutoDownload1.ReadOnlyMode = INI.ReadOnlyMode Or Not meRight(eUserRights.OnlineLogging)
    End Sub

    Private Sub cmAddGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmAddGroup.Click
        ' The node is found again from the context menu's position, as in ContextMenu1_Popup. A
        ' click on a group node passes that group's GroupID, and anywhere else passes 0.
        Dim mLocation As Point = ContextMenu1.Location
        Dim Client As Point = trvMenu.PointToClient(mLocation)
        Dim myNode As TreeNode = trvMenu.GetNodeAt(Client)
        If Not myNode Is Nothing AndAlso myNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
            AddGroup(CType(myNode.Tag, MyNewChild).GroupID)
        Else
            AddGroup(0)
        End If
    End Sub

    ''' <summary>
    ''' Displays the appropriate dialog for a given roomlayout label. The dialog is determined by the serial number of the device in the unitlist
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>The sender is the instrumentname that was double clicked.</remarks>
    Friend Sub RoomLayout_DialogRequest(sender As Object, e As DialogRequestEventArgs)
        Try
            Dim iMem As Integer
            Dim frm As MyBaseForm
            Dim myLabel As uctrlRoomLayoutLabel = CType(sender, uctrlRoomLayoutLabel)
            ' Index 0 is skipped. The loop does not stop at the first match, so every unit whose
            ' serial matches the label opens its dialog in turn.
            For iMem = 1 To StrUnit.Length - 1
                If myLabel.DeviceSerial = StrUnit(iMem).sUnitSerialNumber Then
                    Dim settings As DeviceSettings = StrUnit(iMem)
                    ' Probe branches are tested before the device branches. A unit flagged as a
                    ' probe that asks for device properties, logging or adjust therefore gets the
                    ' probe form. And and Or here evaluate both sides.
                    If e.RequestedDialog = DialogRequestEventArgs.DialogType.ProbeProperties Or (settings.DeviceIsProbe And e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceProperites) Then
                        ' Für Messfuehler Channel-Number uebergeben
                        MyBaseForm.SelectedProbeNumber = myLabel.Settings.ProbeIndex
                        Select Case settings.DeviceManagerType
                            Case "HL20"
                                frm = New frmHL20(iMem)
                            Case "HM77"
                                frm = New frmHM77(iMem)
                            Case "GPL"
                                frm = New frmGpl(iMem)
                            Case "GPLFG2"
                                frm = New frmGplFG2(iMem)
                            Case "LowDp"
                                frm = New frmLowDp(iMem)
                            Case "AWD"
                                frm = New frmAWD(iMem)
                            ' For a "PF4" unit that is not a probe, this branch is reached only
                            ' through a ProbeProperties request and yields frmRoPcb. Requesting
                            ' DeviceProperites for the same unit fails the first test and reaches
                            ' the next branch, which yields frmPF4.
                            Case "PF4"
                                If Not settings.DeviceIsProbe Then
                                    frm = New frmRoPcb(iMem)
                                Else
                                    frm = New frmPF4(iMem)
                                End If
                            Case "HL1"
                                frm = New frmAZHL(iMem)
                            ' Every case assigns frm, including Case Else, so ShowDialogForm
                            ' always gets a form here.
                            Case Else
                                frm = New frmRoPcb(iMem)
                        End Select
                        ShowDialogForm(frm)
                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceProperites Then
                        ' This Select has no Case Else, so a manager type not listed shows no
                        ' dialog.
                        Select Case settings.DeviceManagerType
                            Case "HP23"
                                Dim frmDev As frmHP23 = New frmHP23(iMem)
                                ShowDialogForm(frmDev)
                            Case "HF5"
                                Dim frmDev As frmHF53 = New frmHF53(iMem)
                                ShowDialogForm(frmDev)
                            Case "HygroLogNT"
                                Dim frmDev As frmsys = New frmsys(iMem)
                                ShowDialogForm(frmDev)
                            Case "DigiInterface"
                                Dim frmDev As frmDigiInterface = New frmDigiInterface(iMem)
                                ShowDialogForm(frmDev)
                            Case "Flex"
                                Dim frmDev As frmFlex = New frmFlex(iMem)
                                ShowDialogForm(frmDev)
                            Case "HygroStat"
                                Dim frmDev As frmHygroStat = New frmHygroStat(iMem)
                                ShowDialogForm(frmDev)
                            Case "PF4"
                                Dim frmDev As frmPF4 = New frmPF4(iMem)
                                ShowDialogForm(frmDev)
                            Case "CRP"
                                Dim frmDev As frmCRP = New frmCRP(iMem)
                                ShowDialogForm(frmDev)
                            Case "CRP1"
                                Dim frmDev As frmCRP1 = New frmCRP1(iMem)
                                ShowDialogForm(frmDev)
                        End Select
                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.ProbeLogging Or (settings.DeviceIsProbe And e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceLogging) Then
                        ' Für Messfuehler Channel-Number uebergeben
                        MyBaseForm.SelectedProbeNumber = myLabel.Settings.ProbeIndex
                        ' Probe logging is chosen by DeviceLoggingType, not DeviceManagerType, and
                        ' any type not listed falls back to frmRoPcbLog.
                        Select Case settings.DeviceLoggingType
                            Case "HL20"
                                Dim frmDev As frmHL20Log = New frmHL20Log(iMem)
                                ShowDialogForm(frmDev)
                            Case "GPL"
                                Dim frmDev As frmGplLog = New frmGplLog(iMem)
                                ShowDialogForm(frmDev)
                            Case "GPLFG2"
                                Dim frmDev As frmGplLogFG2 = New frmGplLogFG2(iMem)
                                ShowDialogForm(frmDev)
                            Case "HL1"
                                Dim frmDev As frmAZHLLog = New frmAZHLLog(iMem)
                                ShowDialogForm(frmDev)
                            Case Else
                                Dim frmDev As frmRoPcbLog = New frmRoPcbLog(iMem)
                                ShowDialogForm(frmDev)
                        End Select

                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceLogging Then

                        ' For non-probe logging, only "HP23" and "HygroLogNT" open a form. Other
                        ' types show nothing.
                        Select Case settings.DeviceLoggingType
                            Case "HP23"
                                Dim frmDev As frmHP23Log = New frmHP23Log(iMem)
                                ShowDialogForm(frmDev)
                            Case "HygroLogNT"
                                Dim frmDev As frmProgrammingNT = New frmProgrammingNT(iMem)
                                ShowDialogForm(frmDev)
                        End Select
                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceDownload Then
                        ' The download explorer is opened for any device type.
                        Dim frmDev As frmExplorer = New frmExplorer(iMem)
                        ShowDialogForm(frmDev)
                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.ProbeAdjust Or (settings.DeviceIsProbe And e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceAdjust) Then
                        ' Für Messfuehler Channel-Number uebergeben
                        MyBaseForm.SelectedProbeNumber = myLabel.Settings.ProbeIndex

                        Select Case settings.DeviceAdjustType
                            Case "HM77"
                                Dim frmDev As frmAdjustHM77 = New frmAdjustHM77(iMem)
                                ShowDialogForm(frmDev)
                            Case "LowDp"
                                Dim frmDev As frmAdjustLowDp = New frmAdjustLowDp(iMem)
                                ShowDialogForm(frmDev)
                            Case "PF4"
                                ' A "PF4" probe gets the PF4 adjust form. A "PF4" unit that is not
                                ' a probe, reaching here through a ProbeAdjust request, gets
                                ' frmAdjust2.
                                If settings.DeviceIsProbe Then
                                    Dim frmDev As frmAdjustPF4 = New frmAdjustPF4(iMem)
                                    ShowDialogForm(frmDev)
                                Else
                                    Dim frmDev As frmAdjust2 = New frmAdjust2(iMem)
                                    ShowDialogForm(frmDev)
                                End If
                            Case "HL1"
                                Dim frmDev As frmAdjustAZHL = New frmAdjustAZHL(iMem)
                                ShowDialogForm(frmDev)
                            Case Else
                                Dim frmDev As frmAdjust2 = New frmAdjust2(iMem)
                                ShowDialogForm(frmDev)
                        End Select
                    ElseIf e.RequestedDialog = DialogRequestEventArgs.DialogType.DeviceAdjust Then
                        ' Non-probe adjust uses frmAdjustPF4 for "PF4" and frmAdjust for every
                        ' other type.
                        Select Case settings.DeviceAdjustType
                            Case "PF4"
                                Dim frmDev As frmAdjustPF4 = New frmAdjustPF4(iMem)
                                ShowDialogForm(frmDev)
                            Case Else
                                Dim frmDev As frmAdjust = New frmAdjust(iMem)
                                ShowDialogForm(frmDev)
                        End Select
                    End If
                End If
            Next iMem
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Displays a form as dialog. If the initialization fails, the attendant May retry several times.
    ''' When the form is displayed, the communication port is disconnected.
    ''' </summary>
    ''' <param name="frm">The form to open as dialog.</param>
    ''' <remarks>This method is used to avoid showing a dialog form when communication port
    ''' is not working properly.
    ''' </remarks>
    Private Sub ShowDialogForm(frm As MyBaseForm)
        Me.Cursor = Cursors.WaitCursor
        ' The form starts its communication when it is constructed. DoEvents keeps messages
        ' flowing while the status is InProgress, so the UI stays responsive and the form can
        ' progress.
        Do While frm.CommunicationStatus = eStatus.InProgress
            Application.DoEvents()
        Loop
        Me.Cursor = Cursors.Default
        ' Each Retry calls DoRetry and waits again. Cancel leaves the loop with the status still
        ' Failed, so the form is disposed without being shown.
        Do While frm.CommunicationStatus = eStatus.Failed
            If MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000040"), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[HW4.Main]", "000041")) = vbRetry Then
                Me.Cursor = Cursors.WaitCursor
                frm.DoRetry()
                Do While frm.CommunicationStatus = eStatus.InProgress
                    Application.DoEvents()
                Loop
                Me.Cursor = Cursors.Default
            Else
                Exit Do
            End If
        Loop
        ' The test relies on the enum order. Success or any higher value is shown, and so is
        ' Unused, for forms without communication.
        If frm.CommunicationStatus >= eStatus.Success Or frm.CommunicationStatus = eStatus.Unused Then
            ' AbortMonitoring receives the form's ComPortRequest only while the dialog is open.
            ' The Finally removes the handler and disposes the form even if ShowDialog throws.
            AddHandler frm.ComPortRequest, AddressOf AbortMonitoring
            Try
                frm.ShowDialog()
            Finally
                RemoveHandler frm.ComPortRequest, AddressOf AbortMonitoring
                frm.Dispose()
            End Try
        Else
            frm.Dispose()
        End If
        ' This clears only the local parameter. The caller's reference is unchanged.
        frm = Nothing
    End Sub

    Private Sub cmDeleteGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmDeleteGroup.Click
        DeleteGroup()
    End Sub
    Private Sub cmDeleteUnit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmDeleteUnit.Click
        DeleteUnit()
    End Sub
    Private Sub cmViewAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmViewAddress.Click
        ' The context menu and main menu items with the same view mode call SetInstrumentView with
        ' the same eTreeViewMode value.
        SetInstrumentView(IniFile.eTreeViewMode.UnitAddress)
    End Sub
    Private Sub cmViewType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmViewType.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitType)
    End Sub
    Private Sub cmViewName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmViewName.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitName)
    End Sub
    Private Sub cmViewSerialnumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmViewSerialnumber.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitSerialNumber)
    End Sub
    Private Sub cmExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmExpandAll.Click
        trvMenu.ExpandAll()
    End Sub
    Private Sub cmShrinkAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmShrinkAll.Click
        trvMenu.CollapseAll()
    End Sub

    Private Sub nmuRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmRename.Click
        ' In edit mode einstellen
        If Not trvMenu.SelectedNode.IsEditing Then
            ' Label editing is switched on only for this edit, and AfterLabelEdit switches it off
            ' again. The popup shows rename only for group nodes.
            trvMenu.LabelEdit = True
            trvMenu.SelectedNode.BeginEdit()
        End If
    End Sub

    Private Sub trvMenu_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles trvMenu.AfterLabelEdit
        Try
            ' The memory position is taken from the tree's selected node, not from e.Node.
            Dim ii As Integer = CType(CType(sender.SelectedNode, TreeNode).Tag, Var.MyNewChild).iMemPos

            ' WinForms passes a Nothing label when the edit is cancelled or left unchanged. That
            ' case, like an empty label, cancels the edit and keeps the old text.
            If Not e.Label Is Nothing AndAlso e.Label.Length > 0 Then
                e.Node.EndEdit(False)
                ' Only group nodes store the new name, into StrNetz at iMemPos.
                If e.Node.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    StrNetz(ii).sNetzName = e.Label

                    Dim th As Thread
                    ' The tree is rebuilt through a worker thread that calls Invoke. The UI thread
                    ' is busy in this handler, so setTreeView runs only after the label edit has
                    ' finished.
                    th = New Thread(AddressOf Me.StartRefresh)
                    th.Start()
                End If
            Else
                e.CancelEdit = True
            End If
            ' Editing is switched off on every path that does not throw, so a later click cannot
            ' start an edit without going through the rename command.
            trvMenu.LabelEdit = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub StartRefresh()
        ' Invoke marshals setTreeView onto the UI thread and blocks this worker thread until it
        ' returns.
        Me.Invoke(New MethodInvoker(AddressOf setTreeView))
    End Sub
    Private Sub MenuItem311_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem310.Click
        Try
            If Not trvMenu.SelectedNode Is Nothing Then
                ' A selected group node opens MeField. Any other selection, or none, opens
                ' EditSingleFields.
                If trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    MeField()
                Else
                    EditSingleFields()
                End If
            Else
                EditSingleFields()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub uctrlSingle_ViewChanged() Handles uCtrlSingle.ViewChanged
        ' A view change in the single-unit control repaints the network view.
        uCtrlNet.InvalidateNet()
    End Sub

    Private Sub uctrlSingle_VisibleProbesChanged() Handles uCtrlSingle.VisibleProbesChanged
        Try
            ' A change in visible probes rebuilds the whole tree, and any failure is only logged.
            setTreeView()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem320_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem320.Click
        trvMenu.ExpandAll()
    End Sub
    Private Sub MenuItem330_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem330.Click
        trvMenu.CollapseAll()
    End Sub
    Private Sub MenuItem340_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem340.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitName)
    End Sub
    Private Sub MenuItem350_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem350.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitType)
    End Sub
    Private Sub MenuItem360_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem360.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitAddress)
    End Sub
    Private Sub MenuItem370_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem370.Click
        SetInstrumentView(IniFile.eTreeViewMode.UnitSerialNumber)
    End Sub
    Private Sub MenuItem240_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem240.Click
        ' Unlike the context-menu command, this menu item always adds at group ID 0, whatever node
        ' is selected.
        AddGroup(0)
    End Sub
    Private Sub MenuItem250_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem250.Click
        DeleteGroup()
    End Sub
    Private Sub MenuItem260_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem260.Click
        DeleteUnit()
    End Sub
    Private Sub MenuItem265_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem265.Click
        Try
            ' Errors from deleting all units are logged here rather than passed on to the menu
            ' click.
            CheckDeleteAllUnits()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
