' Polls every configured measuring unit in a background worker and keeps the shared unit tables
' (StrUnit, StrMyUnitDB) in step with what answers. Monitoring first reads each unit that has its
' own USB or Ethernet interface, then each slave through the first unit whose interface matches
' its master. It then reads each serial port named by RS485Ports through MonitorSlaves, and at the
' end marks every unit that did not answer as unavailable. All of these steps record results in
' one DeviceStatus array owned by Monitoring, and Var.ComportIsUsed keeps two monitoring cycles
' from overlapping. The worker's progress, completion and cancellation handlers update the status
' bar, the progress form and the views on the form's thread, and AbortMonitoring stops the cycle
' when the form closes.
Imports System.ComponentModel
Imports System.Threading
Imports IxlaVia


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

    ''' <summary>Unit index that was selected when the group view (uCtrlNet) was opened.</summary>
    Private iMyNet As Integer

    ''' <summary>
    ''' Index n is True when units without an interface of their own (RS485 slaves) name serial
    ''' port n as their master interface; Monitoring reads them there through MonitorSlaves.
    ''' </summary>
    Private ReadOnly Property RS485Ports() As Boolean()
        Get
            ' Starts with a single entry and grows to the highest port number found. Example: two
            ' slaves with master addresses "2" and "4" give an array with indices 0..4, True only
            ' at 2 and 4. A master address that Val reads as 0 leaves no entry.
            Dim Ports(0) As Boolean
            For Index As Integer = 1 To UBound(StrUnit)
                If StrUnit(Index).sUnitInterfaceAdr = "" AndAlso StrUnit(Index).iMasterInterface = Protocol.eInterface.UART Then
                    Dim Port As Integer = CInt(Val(StrUnit(Index).sMasterInterfaceAdr))
                    If Port > 0 Then
                        If Port > UBound(Ports) Then ReDim Preserve Ports(Port)
                        Ports(Port) = True
                    End If
                End If
            Next
            Return Ports
        End Get
    End Property

#End Region

#Region "Monitoring"

    ''' <summary>
    ''' Runs one full polling cycle on the worker thread. Each successful read replaces the unit's
    ''' stored measurement, reloads its alarm settings, runs the alarm check and refreshes its OPC
    ''' tags. Cancellation is checked only between units, so a read that has started always finishes
    ''' first.
    ''' </summary>
    Private Sub Monitoring(ByVal Worker As BackgroundWorker, ByVal e As DoWorkEventArgs)
        Dim Settings As Protocol.tsCommSettings
        Dim MeasurementDBIndex As Integer
        Dim OnlineDevices As Integer
        Dim Measurement As New Command.tsMeasurement
        Dim IxlaViaStatus As Protocol.eCODE
        Dim isBusy As Boolean
        ' Start of the current one-hour window for closing a Bluetooth port. Static keeps the
        ' value across cycles; it is set once, at the first call.
        Static Now As Date = Date.Now

        ' One status entry per unit index, filled in by all three collection passes and read by
        ' the final pass. It is enlarged only when there are more than 50 units.
        Dim DeviceStatus(50) As eDeviceStatus
        Dim progress As Integer = 0

        Try

            ' Reports 0 first so the status bar shows the start of a new cycle before any read.
            Worker.ReportProgress(progress)

            ' Skips the whole cycle while the port flag is still set, so two cycles never talk to
            ' the interfaces at the same time. The flag is cleared at the end and in the Catch
            ' block.
            If Var.ComportIsUsed Then Exit Sub
            Var.ComportIsUsed = True

            If StrUnit.Length > 50 Then
                ReDim DeviceStatus(StrUnit.Length)
            End If

            ' Defaults that stay in effect for the UART pass only if neither of the first two
            ' passes loaded settings for a unit.
            Settings.DataBits = "8"
            Settings.StopBits = "1"
            Settings.Parity = "none"
            Settings.Baudrate = "57600"
            Settings.USB_ID = "0"
            Settings.CommPort = "1"
            Settings.IP_Address = ""

            ' INTERFACE collection on USB, Ethernet
            For OnlineDevices = 1 To UBound(StrUnit)
                ' Check if exit by user (IsBusy = false)
                If Worker.CancellationPending Then Exit For
                ' Direct access only Slave on USB or Ethernet 
                If StrUnit(OnlineDevices).sUnitInterfaceAdr <> "" And DeviceStatus(OnlineDevices) = eDeviceStatus.UNKNOWN Then
                    ' Progress counts interface reads in the first two passes, not units, so the
                    ' counter shown can differ from the unit total.
                    progress += 1
                    Worker.ReportProgress(progress)
                    Settings = INI.GetComSettings(OnlineDevices)
                    ' Marks this as a direct read of the unit at its own interface; the slave pass
                    ' sets it to False.
                    Settings.MasterOnly = True

                    ' Read values
                    IxlaViaStatus = ReadMeasurementData(Settings, StrUnit(OnlineDevices).sUnitID, StrUnit(OnlineDevices).byUnitAddress, Measurement)

                    If IxlaViaStatus = Protocol.eCODE.PORT_BUSY Then                    ' Port busy 
                        ' A busy port is not counted as a failure; CheckBusyTimeout decides this
                        ' unit's status instead.
                        DeviceStatus(OnlineDevices) = CheckBusyTimeout(OnlineDevices)
                    Else
                        'Entweder ist das Gerät offline oder ein Kabel ist lose 
                        If IxlaViaStatus <> Protocol.eCODE.SUCCESS And StrUnit(OnlineDevices).bAvailable Then
                            ' The retry happens only for units that were available before, so a
                            ' unit that is already offline costs a single read per cycle.
                            If IniFile.StrHW4Set.Debug Then
                                If (IxlaViaStatus = Protocol.eCODE.TCP_CONNECTION_BUSY) Then
                                    m_Alarm.NewDebugMessage(String.Format("TCP BUSY {0} [{1}]", OnlineDevices, StrUnit(OnlineDevices).sUnitInterfaceAdr))
                                Else
                                    m_Alarm.NewDebugMessage(String.Format("Master Retry {0} [{1}]", OnlineDevices, StrUnit(OnlineDevices).sUnitInterfaceAdr))
                                End If
                            End If
                            If IxlaViaStatus = Protocol.eCODE.COMPORT_ERROR And Settings.InterfaceType = Protocol.eInterface.USB Then
                                If IniFile.StrHW4Set.Debug Then
                                    m_Alarm.NewDebugMessage(String.Format("Reload USB driver {0} [{1}]", OnlineDevices, StrUnit(OnlineDevices).sUnitInterfaceAdr))
                                End If
                            End If
                            ' Waits 300 ms and then reads once more before the reply is judged.
                            Thread.Sleep(300)
                            IxlaViaStatus = ReadMeasurementData(Settings, StrUnit(OnlineDevices).sUnitID, StrUnit(OnlineDevices).byUnitAddress, Measurement)
                        End If

                        ' Check baudrate
                        If IxlaViaStatus <> Protocol.eCODE.SUCCESS And StrUnit(OnlineDevices).sUnitSerialNumber = "???" And StrUnit(OnlineDevices).iUnitInterface <> Protocol.eInterface.ETHERNET Then
                            ' A unit that has never been identified (serial "???") and does not
                            ' use Ethernet is tried once more at the other baud rate, 19200 or
                            ' 57600, unless its unit ID occurs in "FHPG".
                            If "FHPG".IndexOf(StrUnit(OnlineDevices).sUnitID) < 0 Then ' 19200 baud 
                                If Settings.Baudrate = 19200 Then
                                    Settings.Baudrate = 57600
                                Else
                                    Settings.Baudrate = 19200
                                End If
                                Thread.Sleep(100)
                                IxlaViaStatus = ReadMeasurementData(Settings, StrUnit(OnlineDevices).sUnitID, StrUnit(OnlineDevices).byUnitAddress, Measurement)
                            End If
                        End If

                        ' isBusy here records whether the reply matched the stored unit. Later
                        ' steps use False to spot an unidentified or new device.
                        If IxlaViaStatus = Protocol.eCODE.SUCCESS Then
                            isBusy = False
                            MeasurementDBIndex = OnlineDevices

                            ' The data is accepted only if the reply's serial number and device ID
                            ' match the stored unit. A different instrument on the same address is
                            ' not taken as this unit's data.
                            If Measurement.SerialNumber = StrUnit(MeasurementDBIndex).sUnitSerialNumber And Measurement.DeviceID = StrUnit(MeasurementDBIndex).sUnitID Then
                                isBusy = True
                                DeviceStatus(MeasurementDBIndex) = eDeviceStatus.AVAILABLE
                                ' count it as last time this device has been checked
                                StrMyUnitDB(MeasurementDBIndex).LastMeasure = Date.Now

                                ' Probe IDs are carried over from the stored data, because a fresh
                                ' measurement does not supply them. They are read again only for
                                ' HygroClip probes with a serial number on devices where
                                ' IxlaViaCanHCC is true, and only when the serial number changed
                                ' or the stored ID is Chr(0).
                                Dim canHcc As Boolean = IxlaViaCanHCC(StrMyUnitDB(MeasurementDBIndex).MyData.DeviceID, StrMyUnitDB(MeasurementDBIndex).MyData.DeviceType)

                                For i As Integer = 0 To StrMyUnitDB(MeasurementDBIndex).MyData.Probe.Length - 1
                                    Measurement.Probe(i).ProbeId = StrMyUnitDB(MeasurementDBIndex).MyData.Probe(i).ProbeId

                                    Dim oldProbe As Command.tsProbeMeasurementValues = StrMyUnitDB(MeasurementDBIndex).MyData.Probe(i)
                                    Dim newProbe As Command.tsProbeMeasurementValues = Measurement.Probe(i)

                                    If oldProbe.ProbeModel <> newProbe.ProbeModel Then
                                        TreeViewRefresh = True
                                    End If

                                    ' Check if probeId has changed (or was unavailable first try)
                                    Dim isSnValid As Boolean = Not String.IsNullOrEmpty(newProbe.SerialNumber)
                                    Dim snChanged As Boolean = oldProbe.SerialNumber <> newProbe.SerialNumber
                                    Dim isProbeIdMissing As Boolean = oldProbe.ProbeId.Equals(Chr(0))
                                    Dim isHygroClip As Boolean = (newProbe.Type = Command.eProbeType.HYGROCLIP Or newProbe.Type = Command.eProbeType.HYGROCLIP2)
                                    If (canHcc AndAlso isHygroClip AndAlso isSnValid) And (snChanged Or isProbeIdMissing) Then

                                        ' Reads the probe ID over the same settings, using the
                                        ' probe's index and the unit's address. A changed ID asks
                                        ' for a tree view rebuild.
                                        Measurement.Probe(i).ProbeId = ReadIxlaViaProbeId(Settings, i, StrUnit(OnlineDevices).byUnitAddress)

                                        ' Set trv to refresh if new hygroclips appeared
                                        If Measurement.Probe(i).ProbeId <> StrMyUnitDB(MeasurementDBIndex).MyData.Probe(i).ProbeId Then
                                            TreeViewRefresh = True
                                        End If

                                    End If

                                Next

                                ' Check if probe has changed
                                For i As Integer = 0 To StrMyUnitDB(MeasurementDBIndex).MyData.Probe.Length - 1
                                    ' Stops at the first probe whose model differs, because a
                                    ' single difference is enough to rebuild the tree.
                                    If StrMyUnitDB(MeasurementDBIndex).MyData.Probe(i).ProbeModel <> Measurement.Probe(i).ProbeModel Then
                                        TreeViewRefresh = True
                                        Exit For
                                    End If
                                Next


                                ' The stored measurement is replaced only after the probe
                                ' comparisons above, because those need the old values.
                                StrMyUnitDB(MeasurementDBIndex).MyData = Measurement
                                ReadAlarmSettings(Settings, MeasurementDBIndex, False)
                                m_Alarm.Check(StrMyUnitDB(MeasurementDBIndex).MyData, StrUnit(MeasurementDBIndex).AlarmSchema)

                                ' The first successful read after an outage sets bAvailable and
                                ' refreshes the tree icons through Me.Invoke, because this code
                                ' runs on the worker thread and not on the form's thread.
                                If Not StrUnit(MeasurementDBIndex).bAvailable Then
                                    StrUnit(MeasurementDBIndex).bAvailable = True
                                    Dim updatePic As New MethodInvoker(AddressOf refreshTrvPic)
                                    ' setting first that available true
                                    Me.Invoke(updatePic)
                                End If

                                If MyOPC IsNot Nothing Then
                                    MyOPC.UpdateTags(Measurement.SerialNumber)
                                End If

                                ' For device IDs "G" and "g", copies the interface address known
                                ' to DalreFen or DalreFenFG2 for this serial number into
                                ' LogHc2InterfaceIp.
                                If (Measurement.DeviceID = "G" AndAlso DalreFen.Devices.ContainsKey(Measurement.SerialNumber)) Then
                                    StrUnit(MeasurementDBIndex).LogHc2InterfaceIp = DalreFen.Devices.Item(Measurement.SerialNumber).InterfaceIp
                                End If

                                If (Measurement.DeviceID = "g" AndAlso DalreFenFG2.Devices.ContainsKey(Measurement.SerialNumber)) Then
                                    StrUnit(MeasurementDBIndex).LogHc2InterfaceIp = DalreFenFG2.Devices.Item(Measurement.SerialNumber).InterfaceAddress
                                End If
                            End If

                            ' A unit still marked "???" takes its serial, name, address and the
                            ' baud rate that worked from the reply. This happens only when the
                            ' reply did not match a known unit.
                            If Not isBusy AndAlso (StrUnit(OnlineDevices).sUnitSerialNumber = "???") Then
                                StrUnit(OnlineDevices).sUnitSerialNumber = Measurement.SerialNumber
                                StrUnit(OnlineDevices).sUnitsName = Measurement.InstrumentName
                                StrUnit(OnlineDevices).byUnitAddress = CByte(Measurement.Address)
                                StrUnit(OnlineDevices).sUnitBaudrate = Settings.Baudrate
                                StrMyUnitDB(OnlineDevices).MySerieNummer = Measurement.SerialNumber
                                TreeViewRefresh = True
                            End If

                        ElseIf IxlaViaStatus = Protocol.eCODE.TCP_CONNECTION_BUSY Then
                            ' A busy TCP connection keeps every available unit on the same
                            ' interface type and IP address marked AVAILABLE, so a shared
                            ' connection that is busy does not take them offline.
                            ' MeasurementDBIndex is reused here as the loop counter.
                            For MeasurementDBIndex = 1 To UBound(StrUnit)
                                If StrUnit(MeasurementDBIndex).iUnitInterface = Settings.InterfaceType AndAlso StrUnit(MeasurementDBIndex).sUnitInterfaceAdr = Settings.IP_Address Then
                                    If StrUnit(MeasurementDBIndex).bAvailable Then
                                        DeviceStatus(MeasurementDBIndex) = eDeviceStatus.AVAILABLE
                                    End If
                                End If
                            Next

                        End If

                        ' Fix bluetooth lose connection
                        If Settings.InterfaceType = Protocol.eInterface.UART AndAlso Var.INI.IsBluetooth(Settings.CommPort) Then
                            ' Closes a Bluetooth serial port about once an hour. Example: if the
                            ' first cycle ran at 10:00, the port is closed in the first cycle
                            ' after 11:00, and the window moves to 11:00. Because the window moves
                            ' by only one hour each time, it catches up one hour per cycle after a
                            ' long gap.
                            If Date.Now > Now.AddHours(1) Then
                                CloseComPort(Settings.CommPort)
                                If IniFile.StrHW4Set.Debug Then
                                    m_Alarm.NewDebugMessage("Bluetooth Port Closed")
                                End If
                                Now = Now.AddHours(1)
                            End If
                        End If

                        ' Search devices on usb

#Region "Accept new USB device"
                        ' Users without the AddDeleteDevice right never reach USB auto-detection;
                        ' Continue For moves straight on to the next unit.
                        If Not meRight(Var.eUserRights.AddDeleteDevice) Then
                            Continue For
                        End If
                        Dim DisableAutoDetect As Boolean = IniFile.StrHW4Set.DisableUSB Or IniFile.StrHW4Set.DisableUSBAutoDetect
                        ' Auto-detection starts either when a USB read timed out or when a USB
                        ' read succeeded without matching the stored unit. It is skipped when USB
                        ' or USB auto-detect is disabled.
                        Dim deviceTimeout As Boolean = IxlaViaStatus = Protocol.eCODE.TIMEOUT_ERROR And Settings.InterfaceType = Protocol.eInterface.USB
                        Dim deviceNew As Boolean = IxlaViaStatus = Protocol.eCODE.SUCCESS And Not isBusy And Settings.InterfaceType = Protocol.eInterface.USB
                        If (deviceTimeout Or deviceNew) And Not DisableAutoDetect Then
                            Dim found As Boolean = False
                            ' found becomes True only if some unit that is already available uses
                            ' this USB ID. An entry that is present but unavailable does not stop
                            ' detection.
                            For index As Integer = 1 To StrUnit.Length - 1
                                If StrUnit(index).iUnitInterface = Protocol.eInterface.USB And StrUnit(index).sUnitInterfaceAdr = Settings.USB_ID Then
                                    found = StrUnit(index).bAvailable
                                    If found Then
                                        ' Device found, leave for loop
                                        Exit For
                                    End If
                                End If
                            Next

                            ' If device not found
                            If Not found Then
                                Dim newDev As New Command.tsInstrument
                                ' Detection tries SearchIxlaVia, then SearchAZHLDevice, then
                                ' DetectInstrument at 19200 and finally at 57600 baud. These
                                ' Settings changes last only for this entry, because the next
                                ' entry reloads them.
                                Settings.Baudrate = 19200
                                ' Tries SearchIxlaVia first. When it finds a device with serial
                                ' "LDP", it waits 2 seconds and searches once more.
                                Dim detectionStatus As IxlaVia.AsciiProtocol.eCODE = SearchIxlaVia(IxlaVia.Communication.ePortType.USB, Settings.USB_ID, newDev)

                                ' wait 2 seconds if issue between LDP light and others ixlavia
                                If detectionStatus = IxlaVia.AsciiProtocol.eCODE.SUCCESS And newDev.SerialNumber = "LDP" Then
                                    Thread.Sleep(2000)
                                    detectionStatus = SearchIxlaVia(IxlaVia.Communication.ePortType.USB, Settings.USB_ID, newDev)
                                End If


                                ' Each later method runs only if every earlier one failed, so the
                                ' first success decides what newDev holds.
                                If detectionStatus <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                    detectionStatus = SearchAZHLDevice(IxlaVia.Communication.ePortType.USB, Settings.USB_ID, newDev)
                                End If

                                If detectionStatus <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ' search 19200 baud
                                    ' Passes a space as the ID and 255 as the address, first at
                                    ' 19200 baud as set above.
                                    detectionStatus = DetectInstrument(Settings, " "c, 255, newDev) ' search all other devices
                                End If

                                If detectionStatus <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ' search 57600 baud
                                    Settings.Baudrate = 57600
                                    detectionStatus = DetectInstrument(Settings, " "c, 255, newDev)
                                End If

                                ' A detected serial number that already exists only moves that
                                ' unit to USB with this ID. An unknown serial number goes to
                                ' AskAddDevice.
                                If detectionStatus = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                                    ' search instrument serialnumber in database to change addresspath
                                    Dim nindex As Integer = -1
                                    For Index As Integer = 1 To StrUnit.Length - 1
                                        If StrUnit(Index).sUnitSerialNumber = newDev.SerialNumber Then
                                            nindex = Index
                                            Exit For
                                        End If
                                    Next
                                    If nindex = -1 Then
                                        Dim len As Integer = StrUnit.Length
                                        AskAddDevice(Settings, newDev)
                                        ' If AskAddDevice grew StrUnit, the new last entry is
                                        ' marked AVAILABLE so the final pass does not report it as
                                        ' offline in this same cycle.
                                        If (len <> StrUnit.Length) Then
                                            DeviceStatus(StrUnit.Length - 1) = eDeviceStatus.AVAILABLE
                                        End If

                                    Else
                                        StrUnit(nindex).iUnitInterface = Protocol.eInterface.USB
                                        StrUnit(nindex).sUnitInterfaceAdr = Settings.USB_ID
                                    End If
                                End If

                            End If

                        End If

#End Region

                    End If
                End If
            Next

            ' Master only on USB or Ethernet
            For OnlineDevices = 1 To UBound(StrUnit)
                ' Check if exit by user (IsBusy = false )
                If Worker.CancellationPending Then Exit For
                ' Direct access only Slave 
                If StrUnit(OnlineDevices).sUnitInterfaceAdr = "" Then
                    ' Looks for the unit whose own interface type and address match this slave's
                    ' master interface. An unidentified ("???") slave with a USB master accepts
                    ' any unit whose own interface is USB.
                    For MeasurementDBIndex = 1 To UBound(StrUnit)
                        ' Check if exit by user (IsBusy = false)
                        If Worker.CancellationPending Then Exit For
                        ' The Exit For at the end of this block means only the first matching
                        ' master is tried for each slave.
                        If StrUnit(OnlineDevices).iMasterInterface = StrUnit(MeasurementDBIndex).iUnitInterface AndAlso (StrUnit(OnlineDevices).sMasterInterfaceAdr = StrUnit(MeasurementDBIndex).sUnitInterfaceAdr Or _
                            (StrUnit(OnlineDevices).sUnitSerialNumber = "???" And StrUnit(OnlineDevices).iMasterInterface = Protocol.eInterface.USB)) Then
                            progress += 1
                            Worker.ReportProgress(progress)

                            ' Uses the master's communication settings and, with MasterOnly False,
                            ' addresses the slave's bus address. If master and slave share that
                            ' address, the search ends without a read.
                            Settings = INI.GetComSettings(MeasurementDBIndex)
                            Settings.MasterOnly = False

                            ' Redundant check (should not happen)
                            If StrUnit(MeasurementDBIndex).byUnitAddress = StrUnit(OnlineDevices).byUnitAddress Then Exit For

                            ' Read values try from master
                            IxlaViaStatus = ReadMeasurementData(Settings, StrUnit(OnlineDevices).sUnitID, StrUnit(OnlineDevices).byUnitAddress, Measurement)

                            ' A busy port ends the search for this slave; CheckBusyTimeout sets
                            ' its status.
                            If IxlaViaStatus = Protocol.eCODE.PORT_BUSY Then
                                DeviceStatus(OnlineDevices) = CheckBusyTimeout(OnlineDevices)
                                Exit For
                            End If

                            ' Value not read and check if offline because else return immedeatly error
                            If IxlaViaStatus <> Protocol.eCODE.SUCCESS And StrUnit(OnlineDevices).bAvailable Then

                                ' Like the first pass, the slave gets one retry after 300 ms, and
                                ' only if it was available before.
                                If IniFile.StrHW4Set.Debug Then
                                    m_Alarm.NewDebugMessage("Slave Retry")
                                End If
                                Thread.Sleep(300)
                                IxlaViaStatus = ReadMeasurementData(Settings, StrUnit(OnlineDevices).sUnitID, StrUnit(OnlineDevices).byUnitAddress, Measurement)

                            End If

                            ' OK
                            isBusy = False
                            ' Accepts the data only when the serial number and device ID match the
                            ' stored slave. It then waits 50 ms before going on.
                            If IxlaViaStatus = Protocol.eCODE.SUCCESS And Measurement.SerialNumber = StrUnit(OnlineDevices).sUnitSerialNumber And Measurement.DeviceID = StrUnit(OnlineDevices).sUnitID Then
                                ' Wait some miliseconds for solidis charger
                                Thread.Sleep(50)
                                isBusy = True
                                DeviceStatus(OnlineDevices) = eDeviceStatus.AVAILABLE
                                ' count it as last time this device has been checked
                                StrMyUnitDB(OnlineDevices).LastMeasure = Date.Now

                                ' Check if probe has changed
                                For i As Integer = 0 To StrMyUnitDB(OnlineDevices).MyData.Probe.Length - 1
                                    ' Stops at the first changed probe model, because one change
                                    ' is enough to request the tree rebuild.
                                    If StrMyUnitDB(OnlineDevices).MyData.Probe(i).ProbeModel <> Measurement.Probe(i).ProbeModel Then
                                        ' set mark to rebuild trv
                                        TreeViewRefresh = True
                                        Exit For
                                    End If
                                Next
                                ' Replaces the stored measurement only after the model comparison
                                ' above, which needs the old values.
                                StrMyUnitDB(OnlineDevices).MyData = Measurement
                                ReadAlarmSettings(Settings, OnlineDevices, False)
                                m_Alarm.Check(StrMyUnitDB(OnlineDevices).MyData, StrUnit(OnlineDevices).AlarmSchema)


                                ' The refresh of the tree icons runs on the form's thread through
                                ' Me.Invoke, as in the first pass.
                                If Not StrUnit(OnlineDevices).bAvailable Then
                                    StrUnit(OnlineDevices).bAvailable = True
                                    Dim updatePic As New MethodInvoker(AddressOf refreshTrvPic)
                                    ' setting first that available true
                                    Me.Invoke(updatePic)
                                End If

                                If MyOPC IsNot Nothing Then
                                    MyOPC.UpdateTags(Measurement.SerialNumber)
                                End If

                                ' Remembers the baud rate of the master settings that reached the
                                ' slave.
                                StrUnit(OnlineDevices).sUnitBaudrate = Settings.Baudrate

                            ElseIf IxlaViaStatus = Protocol.eCODE.TCP_CONNECTION_BUSY Then
                                ' A busy TCP connection keeps the slave's status only if it was
                                ' available before.
                                If StrUnit(OnlineDevices).bAvailable Then
                                    DeviceStatus(OnlineDevices) = eDeviceStatus.AVAILABLE
                                End If
                            End If

                            ' Identifies an unknown slave from the reply and ties it to this
                            ' master by copying the master's interface address into
                            ' sMasterInterfaceAdr.
                            If Not isBusy AndAlso (IxlaViaStatus = Protocol.eCODE.SUCCESS And StrUnit(OnlineDevices).sUnitSerialNumber = "???" And StrUnit(OnlineDevices).iMasterInterface = Settings.InterfaceType) Then
                                StrUnit(OnlineDevices).sUnitSerialNumber = Measurement.SerialNumber
                                StrUnit(OnlineDevices).sUnitsName = Measurement.InstrumentName
                                StrMyUnitDB(OnlineDevices).MySerieNummer = Measurement.SerialNumber
                                ' MeasurementDBIndex still points at the matching master here,
                                ' because the loop is left right after this block.
                                StrUnit(OnlineDevices).sMasterInterfaceAdr = StrUnit(MeasurementDBIndex).sUnitInterfaceAdr
                                TreeViewRefresh = True
                            End If

                            ' Leaves the search after the first matching master, whatever the read
                            ' result was.
                            Exit For
                        End If
                    Next

                End If ' Slave access
            Next

            ' UART collection
            For OnlineDevices = 1 To RS485Ports.Length - 1
                ' Reading RS485Ports rebuilds the port array each time. Only flagged ports are
                ' polled; the loop ends at the array length taken at the start of the loop.
                If RS485Ports(OnlineDevices) Then

                    ' Check if exit by user (IsBusy = false)
                    If Worker.CancellationPending Then Exit For
                    ' Only the interface type and port are set here; every other field keeps what
                    ' the last assignment in the passes above left in Settings.
                    Settings.InterfaceType = Protocol.eInterface.UART
                    Settings.CommPort = CType(OnlineDevices, String)
                    ' DeviceStatus is passed ByRef, so MonitorSlaves marks the slaves it reaches
                    ' in this cycle's array.
                    MonitorSlaves(Settings, DeviceStatus)

                End If
            Next


            ' Set online devices
            For MeasurementDBIndex = 1 To UBound(StrUnit)
                ' Check if exit by user (IsBusy = false)
                If Worker.CancellationPending Then Exit For
                ' Stops at the end of DeviceStatus, so units with no status entry are neither
                ' marked offline nor alarm-checked.
                If MeasurementDBIndex > DeviceStatus.Length - 1 Then
                    Exit For
                End If
                ' Anything not marked AVAILABLE by one of the passes counts as offline. Only a
                ' change from available to offline invalidates the probe values, updates OPC and
                ' rebuilds the tree, so an outage is reported once.
                If DeviceStatus(MeasurementDBIndex) <> eDeviceStatus.AVAILABLE Then
                    If StrUnit(MeasurementDBIndex).bAvailable Then
                        StrUnit(MeasurementDBIndex).bAvailable = False

                        ' Sets the three value statuses of every probe to NOT_VALID, so the last
                        ' values read are not shown as valid while the unit is offline.
                        If StrMyUnitDB(MeasurementDBIndex).MyData.Probe IsNot Nothing Then
                            For OnlineDevices = 0 To StrMyUnitDB(MeasurementDBIndex).MyData.Probe.Length - 1
                                StrMyUnitDB(MeasurementDBIndex).MyData.Probe(OnlineDevices).Value1Status.Value = Command.eValueStatus.NOT_VALID
                                StrMyUnitDB(MeasurementDBIndex).MyData.Probe(OnlineDevices).Value2Status.Value = Command.eValueStatus.NOT_VALID
                                StrMyUnitDB(MeasurementDBIndex).MyData.Probe(OnlineDevices).CalcStatus.Value = Command.eValueStatus.NOT_VALID
                            Next
                        End If

                        If MyOPC IsNot Nothing Then
                            MyOPC.UpdateTags(StrUnit(MeasurementDBIndex).sUnitSerialNumber)
                        End If
                        ' Reports the availability error to OPC for each unit that goes offline.
                        If MyOPC IsNot Nothing Then MyOPC.UpdateHW4Error(frmOPC.eHW4OPCError.Aviable)

                        TreeViewRefresh = True
                    End If
                Else
                    ' For reachable units, a non-empty instrument name that differs from the
                    ' stored name replaces it and triggers a tree rebuild.
                    If StrMyUnitDB(MeasurementDBIndex).MyData.InstrumentName > "" AndAlso StrMyUnitDB(MeasurementDBIndex).MyData.InstrumentName <> StrUnit(MeasurementDBIndex).sUnitsName Then
                        StrUnit(MeasurementDBIndex).sUnitsName = StrMyUnitDB(MeasurementDBIndex).MyData.InstrumentName
                        TreeViewRefresh = True
                    End If
                End If

                ' The availability alarm check runs for every unit, online or offline, except
                ' those whose serial number is Nothing or starts with "HW4".
                If Not StrUnit(MeasurementDBIndex).sUnitSerialNumber Is Nothing AndAlso
                   Not StrUnit(MeasurementDBIndex).sUnitSerialNumber.StartsWith("HW4") Then
                    m_Alarm.CheckAvailable(StrMyUnitDB(MeasurementDBIndex).MyData, StrUnit(MeasurementDBIndex).bAvailable, StrUnit(MeasurementDBIndex).AlarmSchema)
                End If

            Next

            ' The automatic download runs only when the cycle was not cancelled.
            If Not Worker.CancellationPending Then
                AutoDownload.DoAutoDownload()
            End If

            ' DoTimeUpdate moves from 0 (idle) to 1 (pending) to -1 (done). Example: a cycle at
            ' 03:05 with 0 sets 1, runs TimeSynch and sets -1. A cycle at 03:40 sees -1 and does
            ' nothing. The first cycle outside the 3 o'clock hour resets the value to 0, so the
            ' next day syncs again.
            If IniFile.StrHW4Set.TimeSynchEnable Then

                Dim timeZone As TimeZone = System.TimeZone.CurrentTimeZone

                ' A change in daylight saving time since the last check also asks for a sync,
                ' whatever the hour.
                If SommerZeit <> timeZone.IsDaylightSavingTime(Date.Now) Then
                    ' sommerzeitumstellung
                    DoTimeUpdate = 1
                    SommerZeit = timeZone.IsDaylightSavingTime(Date.Now)
                End If

                If Date.Now.Hour = 3 Then
                    If DoTimeUpdate = 0 Then
                        DoTimeUpdate = 1
                    End If
                ElseIf DoTimeUpdate = -1 Then
                    DoTimeUpdate = 0
                End If

                If DoTimeUpdate = 1 Then
                    TimeSynch()
                    DoTimeUpdate = -1
                End If

            End If

            ' Frees the interfaces before the form is updated, so the next cycle can start as soon
            ' as this one ends.
            Var.ComportIsUsed = False

            ' The progress form is closed through Me.Invoke because it belongs to the form's
            ' thread.
            If Not ProgressForm Is Nothing Then
                Dim closePic As New MethodInvoker(AddressOf CloseProgressform)
                Me.Invoke(closePic)
            End If
            m_Alarm.ResetRunControl("HW4")

            If MyOPC IsNot Nothing Then
                MyOPC.UpdateOPCTimeStamp()
            End If

            ' Setting e.Cancel lets the completion handler see the cycle as cancelled and show the
            ' cancel message instead of refreshing the views.
            If Worker.CancellationPending Then
                e.Cancel = True
            End If
        Catch ex As Exception
            ' The exception is logged and not passed on, so the completion handler sees a normal
            ' end. The port flag is cleared so the next cycle can run.
            Var.ComportIsUsed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Worker entry point; the real work runs in Monitoring, which receives the worker so it can
    ''' report progress and check for cancellation.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles ThreadWorker.DoWork
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
        Monitoring(worker, e)

    End Sub


    ''' <summary>
    ''' Updates the views after a cycle. On cancel it only shows the language-file message;
    ''' otherwise it refreshes the view now shown in PanelMainT, then the room layout and group
    ''' adjust values of each unit, then the tree icons.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As [Object], ByVal e As RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted

        Try

            If e.Cancelled Then
                ToolStripStatusLabel1.Text = Var.INI.ReadLanguageFile("[StatusBar.Messages]", "000010")
            Else
                ToolStripStatusLabel1.Text = ""
                If Not ProgressForm Is Nothing Then CloseProgressform()
                ' The first control in PanelMainT decides the view: the single-unit view loads the
                ' data for StrTrv_.iMem, and any other view is treated as the group view.
                If TypeOf PanelMainT.Controls(0) Is uCtrlSingle Then
                    uCtrlSingle.pikData(StrTrv_.iMem)
                    uCtrlSingle.UCtrlAw1.UpdateView()
                Else
                    uCtrlNet.pikData()
                    uCtrlNet.UCtrlAw1.UpdateView()
                End If

                ' check if display needed to be updated
                Dim i As Integer
                ' Index 0 of StrMyUnitDB is skipped because units are numbered from 1 throughout.
                For i = 1 To StrMyUnitDB.Length - 1
                    uCtrlNet.UCtrlRoomLayout1.UpdateValues(StrMyUnitDB(i).MyData, StrUnit(i).bAvailable)
                Next
                For i = 1 To StrMyUnitDB.Length - 1
                    uCtrlNet.UCtrlGroupAdjust1.UpdateValues(StrMyUnitDB(i).MyData, StrUnit(i).bAvailable)
                Next

                refreshTrvPic()

            End If

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Shows the status message followed by the read count over the number of units. Example: the
    ''' third read with StrUnit.Length 11 shows "(3/10)". It also steps the progress bar if the form
    ''' is visible.
    ''' </summary>
    Private Sub backgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles ThreadWorker.ProgressChanged
        Try
            ToolStripStatusLabel1.Text = String.Format("{0} ({1}/{2})", Var.INI.ReadLanguageFile("[StatusBar.Messages]", "000004"), e.ProgressPercentage, StrUnit.Length - 1)
            If Not ProgressForm Is Nothing AndAlso ProgressForm.Visible Then
                ProgressForm.IncreaseProgressBar()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Reads every slave with no interface of its own whose master type and address match the given
    ''' interface. The key is the COM port for UART, the USB ID for USB and the IP address for
    ''' Ethernet, and it starts as "1" for any other type.
    ''' </summary>
    Private Sub MonitorSlaves(ByVal Settings As Protocol.tsCommSettings, ByRef Devices() As eDeviceStatus)
        Dim MeasurementDBIndex As Integer
        Dim Measurement As New Command.tsMeasurement
        Dim [Interface] As String = "1"

        Try

            If Settings.InterfaceType = Protocol.eInterface.UART Then [Interface] = Settings.CommPort
            If Settings.InterfaceType = Protocol.eInterface.USB Then [Interface] = Settings.USB_ID
            If Settings.InterfaceType = Protocol.eInterface.ETHERNET Then [Interface] = Settings.IP_Address

            ' Settings is a copy here, so setting MasterOnly to False does not change the caller's
            ' settings.
            Settings.MasterOnly = False
            For MeasurementDBIndex = 1 To UBound(StrUnit)
                If StrUnit(MeasurementDBIndex).sUnitInterfaceAdr = "" _
                    And StrUnit(MeasurementDBIndex).iMasterInterface = Settings.InterfaceType _
                    And StrUnit(MeasurementDBIndex).sMasterInterfaceAdr = [Interface] Then

                    ' Passes a space instead of the unit's ID and does not compare the reply's
                    ' serial number, so any reply at that bus address counts as this unit.
                    If ReadMeasurementData(Settings, " "c, StrUnit(MeasurementDBIndex).byUnitAddress, Measurement) = Protocol.eCODE.SUCCESS Then
                        Devices(MeasurementDBIndex) = eDeviceStatus.AVAILABLE
                        StrMyUnitDB(MeasurementDBIndex).LastMeasure = Date.Now
                        ' On success the unit is marked AVAILABLE in the caller's array,
                        ' timestamped, given the new data and checked against its alarms. Unlike
                        ' the other passes, there is no retry and no tree refresh here.
                        StrMyUnitDB(MeasurementDBIndex).MyData = Measurement
                        ReadAlarmSettings(Settings, MeasurementDBIndex, False)
                        m_Alarm.Check(StrMyUnitDB(MeasurementDBIndex).MyData, StrUnit(MeasurementDBIndex).AlarmSchema)
                        If MyOPC IsNot Nothing Then
                            MyOPC.UpdateTags(Measurement.SerialNumber)
                        End If
                        ' When an interface address is deleted, an undefined instrument is added by the program, but uses the deleted address
                        ' The user has no chance to change it. In this function, though, the program tries to find it
                        ' as an 'ordinary' instrument, but it fails. If a new instrument is added, here the program does not think of it as undefined,
                        ' it thinks it is a RS485 instrument.
                        StrUnit(MeasurementDBIndex).iUnitInterface = Protocol.eInterface.UART

                    End If
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Statisches Cancel der Threads der Monitoring Funktion (Call from Form_Close)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AbortMonitoring()

        ' Asks the worker and both DalreFen monitors to stop. Then it waits for the worker to
        ' finish, which happens only at Monitoring's next cancellation check, after any read in
        ' progress.
        Try
            ThreadWorker.CancelAsync()
            DalreFen.AbortMonitoring()
            DalreFenFG2.AbortMonitoring()

            ' Application.DoEvents keeps the message loop running during the wait. The worker's
            ' Me.Invoke calls need the form's thread, so a blocking wait would never end while one
            ' of them is pending.
            While ThreadWorker.IsBusy
                Application.DoEvents()
            End While

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#End Region


End Class
