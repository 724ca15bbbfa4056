' Manages the main window's unit list. It deletes all units once it has checked that no probe is
' recording, opens the net-field and single-view column dialogs, writes a trial-code text file,
' fills and extends the live unit data, and runs RS485 searches for slave devices. Units are held
' in two index-aligned arrays: IniFile.StrUnit for stored settings and Var.StrMyUnitDB for live
' data, and every loop here starts at index 1, skipping slot 0. Adding, deleting and searching end
' by refreshing the tree view, and changes to unit settings are saved through
' Var.INI.WriteIniFile. The two search methods share Var.ComportIsUsed as a busy flag: they stop
' monitoring, wait for it to clear, claim it under SyncLock Me and release it afterwards.
#Region "Imports"

Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel



#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guards DeleteAllUnits. It scans the record settings of every unit and, if any probe is
    ''' activated, only shows a message and returns. Otherwise it asks a Yes/No question and deletes
    ''' only on Yes; any exception is logged through Var.Event_Logg.
    ''' </summary>
    Private Sub CheckDeleteAllUnits()
        Dim ID As Integer
        Dim ProbeIsActivated As Boolean = False

        Try
            ' The scan does not stop at the first activated probe, but the flag only ever moves
            ' from False to True, so the outcome is the same.
            For ID = 1 To HW4.IniFile.StrUnit.Length - 1
                For Each ProbeSetting As ProbeRecordSetting In IniFile.StrUnit(ID).RecordSettings
                    If ProbeSetting.Activated Then
                        ProbeIsActivated = True
                    End If
                Next
            Next

            If ProbeIsActivated Then
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000033"))
                Exit Sub
            Else
                If MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000034"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DeleteAllUnits()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Stops monitoring, then for each unit logs user event 290 with its serial, removes its OPC
    ''' tags and passes its index to uCtrlAwAwTherm.DeviceDeleted. Afterwards the tree, single view
    ''' and net view are rebuilt and the INI file written.
    ''' </summary>
    Private Sub DeleteAllUnits()
        Dim ID As Integer

        Try
            Call AbortMonitoring()


            For ID = 1 To HW4.IniFile.StrUnit.Length - 1
                Var.INI.WriteUserEvt(Now, 290, HW4.IniFile.StrUnit(ID).sUnitSerialNumber)

                ' MyOPC can be Nothing; the tag removal is skipped then.
                If Not Var.MyOPC Is Nothing Then
                    Var.MyOPC.RemoveTags(HW4.IniFile.StrUnit(ID).sUnitSerialNumber, False)
                End If

                uCtrlAwAwTherm.DeviceDeleted(ID)
            Next

            Virtual_Unit(False)
            Call setTreeView()

            Me.uCtrlSingle.resetMe()
            Me.uCtrlNet.InvalidateNet()

            ' AndAlso keeps the Tag lookup from running when no node is selected; for a net-view
            ' node the net is rebuilt for the group ID held in its Var.MyNewChild tag.
            If Not Me.trvMenu.SelectedNode Is Nothing AndAlso Me.trvMenu.SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then

                Me.uCtrlNet.MakeNewNet(CType(Me.trvMenu.SelectedNode.Tag, Var.MyNewChild).GroupID)

            End If

            ' Writing the INI file is the last step, after all views have been rebuilt.
            Var.INI.WriteIniFile()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmNetFild modally with this form as owner. On OK the net view is invalidated, rebuilt
    ''' for the selected tree node's group, and its last settings and selection rows are updated.
    ''' </summary>
    Private Sub MeField()
        Try
            Dim frmnetFild As New frmNetFild
            frmnetFild.Owner = Me

            ' Show user form, get dialog result
            If frmnetFild.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.uCtrlNet.InvalidateNet()

                ' The cast needs a selected node whose Tag is a Var.MyNewChild; with no selection
                ' or another tag type the exception is caught and logged, and the save and row
                ' update below are skipped.
                Me.uCtrlNet.MakeNewNet(CType(Me.trvMenu.SelectedNode.Tag, Var.MyNewChild).GroupID)

                Me.uCtrlNet.SaveLastSetting()
                Me.uCtrlNet.UpdateFullSelectRows()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hands the visible-column settings from IniFile.StrHW4Set.ColumnsSettings to frmSingleField.
    ''' On OK the dialog writes its choice back through GetConfig, then the single view saves its
    ''' settings, rebuilds its columns and resets, and the net view is invalidated.
    ''' </summary>
    Private Sub EditSingleFields()
        Try
            Dim frmsingle As New frmSingleField(IniFile.StrHW4Set.ColumnsSettings.Visible)
            frmsingle.Owner = Me

            ' Show user form, get dialog result
            If frmsingle.ShowDialog() = Windows.Forms.DialogResult.OK Then
                frmsingle.GetConfig(IniFile.StrHW4Set.ColumnsSettings.Visible)

                Me.uCtrlSingle.SaveCurrentSettings()

                Me.uCtrlSingle.AddColumns()

                Me.uCtrlSingle.resetMe()
                Me.uCtrlNet.InvalidateNet()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only for licence IDs 99, 98 and 1. It writes NewTrialCode.txt in the default
    ''' system-file folder, containing language-file texts, a trial code built from today's date,
    ''' today's date and the date 30 days on, the licence owner details and Var.sMeName. It then
    ''' checksums the file, logs it, marks it read-only and shows it.
    ''' </summary>
    Public Sub MakFreeCod()
        Try

            If HW4.IniFile.StrLiscense.ByLiscenseID = 99 Or HW4.IniFile.StrLiscense.ByLiscenseID = 98 Or HW4.IniFile.StrLiscense.ByLiscenseID = 1 Then

                Dim stream_log As StreamWriter
                Dim commandecsv2 As String
                Dim path As String
                Dim strchk As String
                Dim datei As FileInfo
                Dim sHeaderFile As String = ".txt"

                ' A backslash is appended, so the setting is joined as a folder name without its
                ' own trailing separator.
                path = HW4.IniFile.StrHW4Set.sDefaultPathSYSFile & "\"

                commandecsv2 = String.Format("{0}NewTrialCode{1}", path, sHeaderFile)
                datei = New FileInfo(commandecsv2)
                ' This method leaves the file read-only at its end, and FileInfo.Delete fails on a
                ' read-only file, so the attribute is set back to Normal before deleting.
                If datei.Exists Then
                    datei.Attributes = FileAttributes.Normal
                    datei.Delete()
                End If

                ' False means overwrite rather than append; since the old file was just deleted, a
                ' new file is created.
                stream_log = New StreamWriter(commandecsv2, False, System.Text.Encoding.Default)

                stream_log.WriteLine(Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000200"))
                stream_log.WriteLine("")
                stream_log.WriteLine(Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000201"))
                stream_log.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009"))
                stream_log.WriteLine("")

                Dim dtNow As Date = Now
                Dim newdate1 As Date

                Dim TrialCode As String

                ' The date goes in as an eight-digit yyyyMMdd string together with "05", and the
                ' next line writes both inputs in front of the generated code.
                TrialCode = Var.Generate_HW4TrialCode(Format(dtNow, "yyyyMMdd"), "05")
                stream_log.WriteLine(Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000202") & " 05 " & Format(dtNow, "yyyyMMdd") & " " & TrialCode)

                stream_log.WriteLine(Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000203") & " " & Format(dtNow, "Long date"))

                ' Both printed dates come from the single dtNow reading, so the span between them
                ' is exactly 30 days.
                newdate1 = dtNow.AddDays(30) 'add 30 days

                stream_log.WriteLine(Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000204") & " " & Format(newdate1, "Long date"))
                stream_log.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009"))
                stream_log.WriteLine("")

                stream_log.WriteLine(IniFile.StrLiscense.sLiscenseCompany)
                stream_log.WriteLine(IniFile.StrLiscense.sLiscenseTown)
                stream_log.WriteLine(IniFile.StrLiscense.sLiscenseCountry)
                stream_log.WriteLine(IniFile.StrLiscense.sLiscenseTel)
                stream_log.WriteLine(IniFile.StrLiscense.sLiscenseEmail)

                stream_log.WriteLine(Var.sMeName)
                stream_log.WriteLine("")

                stream_log.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000032"))
                ' The writer is closed first so its buffered text is on disk when AddChkSum reads
                ' the file by its path.
                stream_log.Close()

                ' User event 264 records the file path and 266 the checksum returned by AddChkSum.
                strchk = Var.INI.AddChkSum(commandecsv2, False)
                Var.INI.WriteUserEvt(Now, 264, commandecsv2)
                Var.INI.WriteUserEvt(Now, 266, strchk)

                datei = New FileInfo(commandecsv2)
                If datei.Exists Then
                    ' The read-only mark is set only after checksumming; the next call clears it
                    ' again before deleting.
                    datei.Attributes = FileAttributes.ReadOnly
                End If

                ' The viewer is modeless; AddOwnedForm keeps it in front of the main form and
                ' closes it together with the main form.
                Dim AboutBox As New frmShowTextFile(commandecsv2)
                AboutBox.Show()
                Me.AddOwnedForm(AboutBox)

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Gives every unit of the INI file its entry in Var.StrMyUnitDB before the tree is built and
    ''' the first monitoring pass runs: identity from the INI and probes 0 to 8 not valid (as AddUnit
    ''' leaves a unit whose first read failed).
    ''' </summary>
    Private Sub MakDbUnits()
        Try
            ' ReDim Preserve gives the live array the same upper bound as StrUnit and keeps any
            ' entries already there, so both arrays share indexes.
            ReDim Preserve Var.StrMyUnitDB(UBound(IniFile.StrUnit))
            For Index As Integer = 1 To UBound(IniFile.StrUnit)
                With Var.StrMyUnitDB(Index)
                    .MySerieNummer = IniFile.StrUnit(Index).sUnitSerialNumber
                    .MyData.SerialNumber = IniFile.StrUnit(Index).sUnitSerialNumber
                    .MyData.InstrumentName = IniFile.StrUnit(Index).sUnitsName
                    ' With an empty ID string DeviceID keeps its current value; otherwise CChar
                    ' keeps only the first character.
                    If IniFile.StrUnit(Index).sUnitID <> "" Then .MyData.DeviceID = CChar(IniFile.StrUnit(Index).sUnitID)
                    ' Val reads the leading number of the stored type text and gives 0 when there
                    ' is none, e.g. "23" gives 23 and "" gives 0.
                    .MyData.DeviceType = CInt(Val(IniFile.StrUnit(Index).sUnitType))
                    .MyData.Address = IniFile.StrUnit(Index).byUnitAddress
                    ' Probe data is created only when missing, so a unit that already has a Probe
                    ' array keeps its values.
                    If .MyData.Probe Is Nothing Then
                        ' ReDim (8) gives nine elements, 0 to 8; the loop fills 0 to 7, and
                        ' element 8 keeps default values.
                        ReDim .MyData.Probe(8)
                        For ProbeID As Integer = 0 To 7
                            .MyData.Probe(ProbeID).Description = "Probe " + ProbeID.ToString()
                            .MyData.Probe(ProbeID).Type = Command.eProbeType.NO_PROBE_CONNECTED
                            .MyData.Probe(ProbeID).Value1Status.Value = Command.eValueStatus.NOT_VALID
                            .MyData.Probe(ProbeID).Value2Status.Value = Command.eValueStatus.NOT_VALID
                            .MyData.Probe(ProbeID).CalcStatus.Value = Command.eValueStatus.NOT_VALID
                        Next
                    End If
                End With
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one found unit to both unit arrays. It returns eError.None, or eError.UNKNOWN when
    ''' licence 20 rules refuse the unit or an exception is logged. Master decides which interface
    ''' fields are filled, and the measurement read decides which program forms are shown.
    ''' </summary>
    Private Function AddUnit(ByVal Settings As Protocol.tsCommSettings, ByRef InstrumentData As Command.tsInstrument, ByVal Master As Boolean) As Integer
        Try
            '	Index of new unit
            Dim intIndex As Integer = 0
            Dim setAsMaster As Integer
            Dim NewDate As Date

            Dim mesData As Command.tsMeasurement = Nothing

            ' Under licence ID 20, only ID "F" with device type 5, 120 or 121, or ID "a", is
            ' accepted. A length of 4 (slot 0 plus three units) refuses any further unit.
            If IniFile.StrLiscense.ByLiscenseID = 20 Then

                Dim _id As Boolean = (CStr(InstrumentData.ID) = "F" And (InstrumentData.DeviceType = 5 Or InstrumentData.DeviceType = 120 Or InstrumentData.DeviceType = 121))
                Dim _Id1 As Boolean = CStr(InstrumentData.ID) = "a"

                If _id = False And _Id1 = False Then
                    Return eError.UNKNOWN
                End If

                If IniFile.StrUnit.Length >= 4 Then
                    Return eError.UNKNOWN
                End If

            End If

            ' When slot 1 holds a unit whose serial starts with "HW4", the single-view tree nodes
            ' are removed and both arrays are cut back to slot 0. The new unit therefore replaces
            ' it at index 1.
            If IniFile.StrUnit.Length > 1 AndAlso IniFile.StrUnit(1).sUnitSerialNumber.StartsWith("HW4") Then
                intIndex = 1

                setAsMaster = 1

                For Each oNode As TreeNode In Me.trvMenu.Nodes
                    If oNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then

                        Me.trvMenu.Nodes(oNode.Index).Remove()
                    End If
                Next

                ReDim HW4.IniFile.StrUnit(0)
                HW4.IniFile.StrUnit(0) = New DeviceSettings
                ' StrMyUnitDB is recreated with one element so its bound matches StrUnit again.
                Var.StrMyUnitDB = New Var.StrUnitDB(0) {}
            End If

            ' Example: with units in slots 1 and 2, UBound is 2 and the new unit goes to slot 3.
            intIndex = UBound(HW4.IniFile.StrUnit)	'	Current highest index
            intIndex = intIndex + 1		'	new Index

            If setAsMaster < 1 Then
                setAsMaster = 1
            End If

            ' Both arrays grow to the same bound so the index points at the same unit in each; the
            ' new StrMyUnitDB element starts with default values.
            ReDim Preserve HW4.IniFile.StrUnit(intIndex)
            HW4.IniFile.StrUnit(intIndex) = New DeviceSettings
            ReDim Preserve Var.StrMyUnitDB(intIndex)


            '	Write unit data
            HW4.IniFile.StrUnit(intIndex).sUnitGroup = ""

            '	positioning into array controlled by number of netz
            HW4.IniFile.StrUnit(intIndex).iUnitPos = (Me.trvMenu.Nodes.Count - HW4.IniFile.StrNetz.Length)
            HW4.IniFile.StrUnit(intIndex).sUnitID = InstrumentData.ID
            HW4.IniFile.StrUnit(intIndex).sUnitType = InstrumentData.DeviceType
            HW4.IniFile.StrUnit(intIndex).sUnitsName = InstrumentData.InstrumentName
            HW4.IniFile.StrUnit(intIndex).UnitTypeName = InstrumentData.DeviceTypeName

            HW4.IniFile.StrUnit(intIndex).sUnitSerialNumber = InstrumentData.SerialNumber
            HW4.IniFile.StrUnit(intIndex).byUnitAddress = CByte(InstrumentData.Address)
            HW4.IniFile.StrUnit(intIndex).sUnitBaudrate = Settings.Baudrate

            ' With Master True the interface type and address go into the unit's own fields,
            ' otherwise into the master fields. SearchAllSlaves later searches only units that
            ' have an own address and no master address.
            If Master Then
                HW4.IniFile.StrUnit(intIndex).iUnitInterface = CInt(Settings.InterfaceType)
                If Settings.InterfaceType = Protocol.eInterface.SERIAL Then HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.CommPort
                If Settings.InterfaceType = Protocol.eInterface.USB Then HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.USB_ID
                If Settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                    HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.IP_Address
                End If
                If Settings.InterfaceType = Protocol.eInterface.UDP_SERVER Then
                    HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.IP_Address
                End If
                If Settings.InterfaceType = Protocol.eInterface.UDP_CLIENT Then
                    HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.IP_Address
                End If
                ' A wireless logger is addressed by its serial, which the wireless search hands on as IP address.
                If Settings.InterfaceType = Protocol.eInterface.DalreFen Or Settings.InterfaceType = Protocol.eInterface.FlexGate2 Then
                    HW4.IniFile.StrUnit(intIndex).sUnitInterfaceAdr = Settings.IP_Address
                End If
            Else
                HW4.IniFile.StrUnit(intIndex).iMasterInterface = CInt(Settings.InterfaceType)
                If Settings.InterfaceType = Protocol.eInterface.SERIAL Then HW4.IniFile.StrUnit(intIndex).sMasterInterfaceAdr = Settings.CommPort
                If Settings.InterfaceType = Protocol.eInterface.USB Then HW4.IniFile.StrUnit(intIndex).sMasterInterfaceAdr = Settings.USB_ID
                If Settings.InterfaceType = Protocol.eInterface.ETHERNET Then
                    HW4.IniFile.StrUnit(intIndex).sMasterInterfaceAdr = Settings.IP_Address
                End If
            End If

            '	Enable device
            HW4.IniFile.StrUnit(intIndex).bAvailable = True

            ' Only the serial is copied here; MyData is filled by the measurement read below.
            Var.StrMyUnitDB(intIndex).MySerieNummer = HW4.IniFile.StrUnit(intIndex).sUnitSerialNumber

            ' On success the read data becomes the unit's live data. On failure nine probe slots
            ' are created, slots 0 to 7 are marked not connected and not valid, and that
            ' placeholder is copied to mesData.
            If Cmd.ReadMeasurementData(Settings,
                                  InstrumentData.ID,
                                  CType(InstrumentData.Address, Byte),
                                  mesData) = eError.None Then
                Var.StrMyUnitDB(intIndex).MyData = mesData
            Else
                ReDim Var.StrMyUnitDB(intIndex).MyData.Probe(8)


                For ProbeID As Integer = 0 To 7
                    Var.StrMyUnitDB(intIndex).MyData.Probe(ProbeID).Description = "Probe " + ProbeID.ToString()
                    Var.StrMyUnitDB(intIndex).MyData.Probe(ProbeID).Type = Command.eProbeType.NO_PROBE_CONNECTED
                    Var.StrMyUnitDB(intIndex).MyData.Probe(ProbeID).Value1Status.Value = Command.eValueStatus.NOT_VALID
                    Var.StrMyUnitDB(intIndex).MyData.Probe(ProbeID).Value2Status.Value = Command.eValueStatus.NOT_VALID
                    Var.StrMyUnitDB(intIndex).MyData.Probe(ProbeID).CalcStatus.Value = Command.eValueStatus.NOT_VALID
                Next
                ' The ID branches below read mesData.Probe(1) to (3), so mesData needs a Probe
                ' array even when the read failed.
                mesData = Var.StrMyUnitDB(intIndex).MyData
            End If

            '	Use this new date to make the unit online
            NewDate = NewDate.AddSeconds(IniFile.StrHW4Set.iOnlineinterval)

            ' Delete "Progr" Forms
            HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = False
            ' All program-form and relay flags listed here start False, so each ID branch below
            ' only switches on the ones it shows.
            HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeOF4FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeOF5FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeOF6FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeOF7FormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeODFormProgNT = False
            HW4.IniFile.StrUnit(intIndex).bSeeFormula = False

            HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = False
            HW4.IniFile.StrUnit(intIndex).bSeeRelais2 = False
            HW4.IniFile.StrUnit(intIndex).bSeeRelais3 = False
            HW4.IniFile.StrUnit(intIndex).bSeeRelais4 = False


            ' IDs "L" and "K" show forms 1 to 3, but forms 2 and 3 are hidden again when probe 1
            ' or 2 reports DISABLED.
            If InstrumentData.ID = "L" Or InstrumentData.ID = "K" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = True
                If mesData.Probe(1).Type = Command.eProbeType.DISABLED Then HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = False
                If mesData.Probe(2).Type = Command.eProbeType.DISABLED Then HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = False

            ElseIf InstrumentData.ID = "D" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True

            ElseIf InstrumentData.ID = "S" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
            ElseIf InstrumentData.ID = "A" Then
                HW4.IniFile.StrUnit(intIndex).bSeeODFormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais2 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais3 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais4 = True
            ElseIf InstrumentData.ID = "H" Or InstrumentData.ID = "F" Or InstrumentData.ID = "P" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                If InstrumentData.DeviceType = 23 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                End If
                ' Integer division by 10 matches device types 80 to 89; e.g. 85 \ 10 gives 8.
                If InstrumentData.DeviceType \ 10 = 8 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                End If

                ' Types 120 and 121 set ShowFastConfigDialog for each of the IDs "H", "F" and "P".
                If InstrumentData.DeviceType = 120 Or InstrumentData.DeviceType = 121 Then
                    HW4.IniFile.StrUnit(intIndex).ShowFastConfigDialog = True
                End If
                If InstrumentData.ID = "F" And InstrumentData.DeviceType = 110 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                End If

            ElseIf InstrumentData.ID = "l" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = True

            ElseIf InstrumentData.ID = "G" Or InstrumentData.ID = "g" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).ShowFastConfigDialog = True

                If InstrumentData.DeviceType = 115 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                End If

                If InstrumentData.DeviceType = 4 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                End If

            ElseIf InstrumentData.ID = "T" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF4FormProgNT = True
            ElseIf InstrumentData.ID = "E" Then

                ' ID "E" selects by type range: 40 to 59 shows two forms and relay 1, 60 to 69
                ' shows one form and relay 1, and any other type shows none.
                If InstrumentData.DeviceType >= 40 And InstrumentData.DeviceType <= 59 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                    HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                    HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = True
                ElseIf InstrumentData.DeviceType >= 60 And InstrumentData.DeviceType <= 69 Then
                    HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                    HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = True
                End If
            ElseIf InstrumentData.ID = "f" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
            ElseIf InstrumentData.ID = "d" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
            ElseIf InstrumentData.ID = "a" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).ShowFastConfigDialog = True
            ElseIf InstrumentData.ID = "C" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF4FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF5FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF6FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF7FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais2 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais3 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais4 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais5 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais6 = True
            ElseIf InstrumentData.ID = "c" Then
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais1 = True
                HW4.IniFile.StrUnit(intIndex).bSeeRelais2 = True
            Else
                ' Any ID not named above gets forms 1 to 4, and each of forms 2 to 4 is hidden
                ' again when its probe (1, 2 or 3) reports DISABLED.
                HW4.IniFile.StrUnit(intIndex).bSeeF1FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = True
                HW4.IniFile.StrUnit(intIndex).bSeeOF4FormProgNT = True

                If mesData.Probe(1).Type = Command.eProbeType.DISABLED Then HW4.IniFile.StrUnit(intIndex).bSeeF2FormProgNT = False
                If mesData.Probe(2).Type = Command.eProbeType.DISABLED Then HW4.IniFile.StrUnit(intIndex).bSeeF3FormProgNT = False
                If mesData.Probe(3).Type = Command.eProbeType.DISABLED Then HW4.IniFile.StrUnit(intIndex).bSeeOF4FormProgNT = False
            End If

            'Create New OPC Tag
            If Var.OPCSwitch.Enabled Then
                ' Tags are created only when the OPC switch is enabled and the OPC object exists.
                If Not Var.MyOPC Is Nothing Then
                    Var.MyOPC.CreateTags(HW4.IniFile.StrUnit(intIndex).sUnitSerialNumber, True)
                End If
            End If
            ' The views are rebuilt only after both arrays hold the new unit; saving the INI file
            ' comes last.
            Call UpdateUnitPositions()
            Call setTreeView()
            Call refreshTrvPic()
            Var.INI.WriteIniFile()

            Return eError.None
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return eError.UNKNOWN
        End Try
    End Function
    ''' <summary>
    ''' Runs SearchRS485 on each available unit that has its own interface address and no master
    ''' address, passing AddDevice on. It then refreshes positions, tree and tree pictures.
    ''' </summary>
    Private Sub SearchAllSlaves(ByVal AddDevice As Boolean)
        Dim CommPort As Integer	 'actual port
        Dim Settings As Protocol.tsCommSettings	 'actual port settings
        Dim SearchAll As Boolean

        Try
            Call AbortMonitoring()
            ' Waits while Var.ComportIsUsed is set, keeping the UI responsive through DoEvents,
            ' until the flag clears or the Timeout of 8000 expires.
            Dim myTimeOut1 As New Timeout(8000)
            While (Var.ComportIsUsed)
                If myTimeOut1.Expired Then
                    Exit While
                End If
                Application.DoEvents()
            End While

            ' The flag is tested and set inside one SyncLock. If it is still set after the wait,
            ' SearchAll is True and the method returns without changing a flag that another caller
            ' holds.
            SyncLock Me
                SearchAll = Var.ComportIsUsed
                If Not Var.ComportIsUsed Then Var.ComportIsUsed = True
            End SyncLock

            If SearchAll Then Exit Sub

            ' The loop variable is a unit index, and GetComSettings is given that index.
            For CommPort = 1 To UBound(HW4.IniFile.StrUnit)
                If HW4.IniFile.StrUnit(CommPort).sUnitInterfaceAdr <> "" And HW4.IniFile.StrUnit(CommPort).sMasterInterfaceAdr = "" And HW4.IniFile.StrUnit(CommPort).bAvailable Then
                    Settings = Var.INI.GetComSettings(CommPort)
                    Call SearchRS485(Settings, AddDevice, True)
                End If
            Next
            ToolStripStatusLabel1.Text = ""
            Call UpdateUnitPositions()
            Call UpdateTreeviewNode()
            Call refreshTrvPic()
            ' The flag is released here and also in the Catch, so a failed search does not leave
            ' it set.
            Var.ComportIsUsed = False
        Catch ex As Exception
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a list of master units and a list of RS485 addresses from the options, then calls
    ''' SearchRS485_2 once per master with the whole address list. It claims Var.ComportIsUsed as
    ''' SearchAllSlaves does, but releases it in Finally.
    ''' </summary>
    Private Sub SearchRS485New(searchOpt As frmRS485Search.SearchOptions)
        Dim SearchRS485 As Boolean

        Try
            Call AbortMonitoring()
            SearchRS485 = False

            Dim myTimeOut1 As New Timeout(8000)
            While (Var.ComportIsUsed)
                If myTimeOut1.Expired Then
                    Exit While
                End If
                Application.DoEvents()
            End While

            SyncLock Me
                SearchRS485 = Var.ComportIsUsed
                If Not Var.ComportIsUsed Then Var.ComportIsUsed = True
            End SyncLock

            If SearchRS485 Then Return

            'This is a list of device-Ids
            'that will perform a RS485-Search
            Dim deviceIds = New List(Of Integer)()

            ' MasterDevice -1 selects every unit that DeviceCanBeRS485Master accepts; any other
            ' value is used directly as a unit index.
            If searchOpt.MasterDevice = -1 Then
                ' Add all possible search-master devices
                For i As Integer = 1 To UBound(HW4.IniFile.StrUnit)
                    If HW4.frmRS485Search.DeviceCanBeRS485Master(i) Then
                        deviceIds.Add(i)
                    End If
                Next
            Else
                deviceIds.Add(searchOpt.MasterDevice)
            End If

            Dim addrMode As frmRS485Search.AddressMode = searchOpt.AddressMode

            Dim addrs = New List(Of Integer)()

            If addrMode = HW4.frmRS485Search.AddressMode.AllAddresses Then
                ' All addresses means 1 to 64, i.e. 64 entries.
                For a As Integer = 1 To 64
                    addrs.Add(a)
                Next
            ElseIf addrMode = HW4.frmRS485Search.AddressMode.Range Then
                ' Add all addrs from range selected (inclusive)
                For a As Integer = searchOpt.StartAddr To searchOpt.StopAddr
                    ' Example: StartAddr 3 and StopAddr 5 give 3, 4 and 5; a start above the stop
                    ' gives an empty list, as does an address mode that matches none of the three.
                    addrs.Add(a)
                Next
            ElseIf addrMode = HW4.frmRS485Search.AddressMode.Specific Then
                ' Add only the specific addr selected
                addrs.Add(searchOpt.StartAddr)
            End If

            ' Loop over all master-deviceIDs
            For Each masterDeviceId As Integer In deviceIds
                ' Get comm-settings for unit and execute search
                ' on all addrs in list
                Dim Settings = Var.INI.GetComSettings(masterDeviceId)
                ' Each master is searched with the same address list.
                SearchRS485_2(Settings, addrs)
            Next
            ToolStripStatusLabel1.Text = ""
            Call UpdateUnitPositions()
            Call UpdateTreeviewNode()
            Call refreshTrvPic()

        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            ' SearchRS485 is True only when the flag was still taken after the wait, so such a
            ' call leaves the flag set for its holder.
            If Not SearchRS485 Then Var.ComportIsUsed = False
        End Try
    End Sub
End Class
