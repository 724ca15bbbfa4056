' Provides a control that lists every visible probe of a device group and runs humidity and
' temperature adjustment on the selected probes. InitGroupAdjust builds ProbeData from the group's
' devices and restores the saved selection and reference inputs from a semicolon string, which
' GetConfigString later rebuilds. UpdateValues refreshes the readings that appear in the grid.
' Button handlers then follow an Info, Acquire, Adjust sequence: HC2_* probes go through the
' shared HC2Driver, HC1_* probes through AdjustHC1 and the ReadStatus* functions. ProbeData order
' is shared by the grid rows, the saved selection bits and the probe entries of both reference
' combo boxes.
Imports IxlaVia
Imports IxlaVia.HygroClip
Imports IxlaVia.HygroClip.DeviceTempAquire
Imports IxlaVia.AsciiProtocol


Imports System.ComponentModel


''' <summary>
''' The designer part of this class supplies the grid, combo boxes, text boxes, labels, buttons and
''' GroupAdjustDataBindingSource used below.
''' </summary>
Public Class uctrlGroupAdjust

    ''' <summary>
    ''' Holds one entry per visible probe, in device-tree order, and is bound to the grid. A probe's
    ''' index here is also its grid row, its bit in the saved selection string, and its offset in
    ''' the probe part of both combo boxes.
    ''' </summary>
    Private ProbeData As List(Of AdjustProbeInfo)
    ''' <summary>
    ''' One driver instance serves every HC2 probe. SetHC2DriverAddressing re-targets it before each
    ''' probe, and its Adjust, StatusInfo, MFG and FDAInfo members carry values from one call to the
    ''' next.
    ''' </summary>
    Private HC2Driver As HygroClip
    ''' <summary>
    ''' Created on first use, after an adjust run, and then reused for later runs.
    ''' </summary>
    Private Protocoll As AdjustProtocoll

    ''' <summary>
    ''' Parsed from the group's stored settings in InitGroupAdjust. It stays Nothing until then,
    ''' which GetConfigString checks for.
    ''' </summary>
    Private ViewConfig As Config
    Private m_GroupName As String

    Private m_ReadOnlyMode As Boolean
    ''' <summary>
    ''' Index into ProbeData of the probe that supplies the humidity reference, or a negative value
    ''' when the reference is typed in or derived from a dew point.
    ''' </summary>
    Private m_HumiReferenceProbe As Integer = -1
    ''' <summary>
    ''' Index into ProbeData of the probe that supplies the temperature reference, or a negative
    ''' value when the reference is typed in.
    ''' </summary>
    Private m_TempReferenceProbe As Integer = -1
    ''' <summary>
    ''' When True, temperatures typed by the user are read as °F and converted to °C before
    ''' validation and calculation.
    ''' </summary>
    Private m_IsFarenheit As Boolean
    ''' <summary>
    ''' Built in ApplyLanguageSettings as "%" followed by the configured humidity unit suffix.
    ''' </summary>
    Private m_HumiUnit As String

    ''' <summary>
    ''' Selects whether ReadHC1Info skips the humidity reference probe or the temperature reference
    ''' probe.
    ''' </summary>
    Private Enum AdjustParameter
        Humi = 0
        Temp = 1
    End Enum


    Public Property GroupName() As String
        Get
            Return m_GroupName
        End Get
        Set(ByVal value As String)
            m_GroupName = value
        End Set
    End Property

    ''' <summary>
    ''' Setting True disables the whole control, including its child controls. Setting the same
    ''' value again does nothing.
    ''' </summary>
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            If value = m_ReadOnlyMode Then Exit Property
            m_ReadOnlyMode = value
            Me.Enabled = Not value
        End Set
    End Property

    Public Property HumiReferenceProbe() As Integer
        Get
            Return m_HumiReferenceProbe
        End Get
        Set(ByVal value As Integer)
            If value = m_HumiReferenceProbe Then Exit Property
            m_HumiReferenceProbe = value
        End Set
    End Property

    Public Property TempReferenceProbe() As Integer
        Get
            Return m_TempReferenceProbe
        End Get
        Set(ByVal value As Integer)
            If value = m_TempReferenceProbe Then Exit Property
            m_TempReferenceProbe = value
        End Set
    End Property

    Public Property IsFarenheit() As Boolean
        Get
            Return m_IsFarenheit
        End Get
        Set(ByVal value As Boolean)
            m_IsFarenheit = value
        End Set
    End Property

    Public ReadOnly Property HumiUnit() As String
        Get
            Return m_HumiUnit
        End Get
    End Property

    ''' <summary>
    ''' Holds the saved view state as a seven-field, semicolon-separated string:
    ''' HumiRef;HumiRefDP;HumiRefTemp;TempRef;HumiRefSelect;TempRefSelect;SelectedProbes. The last
    ''' field is a string of "1"/"0" characters, one per probe in ProbeData order. Example:
    ''' "45.0;;;23.5;0;0;101" selects probes 0 and 2.
    ''' </summary>
    Private Class Config
        ''' <summary>
        ''' Read cursor into SelectedProbes. GetSelectedProbe moves it forward by one on each call
        ''' so that bits are handed out in order.
        ''' </summary>
        Private SelectedProbeIndex As Integer
        Private m_SelectedProbes As String

        Public Property SelectedProbes() As String
            Get
                Return m_SelectedProbes
            End Get
            Set(ByVal value As String)
                m_SelectedProbes = value
            End Set
        End Property

        Private m_HumiRef As String
        Public Property HumiRef() As String
            Get
                Return m_HumiRef
            End Get
            Set(ByVal value As String)
                m_HumiRef = value
            End Set
        End Property

        Private m_HumiRefDP As String
        Public Property HumiRefDP() As String
            Get
                Return m_HumiRefDP
            End Get
            Set(ByVal value As String)
                m_HumiRefDP = value
            End Set
        End Property

        Private m_HumiRefTemp As String
        Public Property HumiRefTemp() As String
            Get
                Return m_HumiRefTemp
            End Get
            Set(ByVal value As String)
                m_HumiRefTemp = value
            End Set
        End Property

        Private m_TempRef As String
        Public Property TempRef() As String
            Get
                Return m_TempRef
            End Get
            Set(ByVal value As String)
                m_TempRef = value
            End Set
        End Property

        Private m_HumiRefSelect As Integer
        Public Property HumiRefSelect() As Integer
            Get
                Return m_HumiRefSelect
            End Get
            Set(ByVal value As Integer)
                m_HumiRefSelect = value
            End Set
        End Property

        Private m_TempRefSelect As Integer
        Public Property TempRefSelect() As Integer
            Get
                Return m_TempRefSelect
            End Get
            Set(ByVal value As Integer)
                m_TempRefSelect = value
            End Set
        End Property

        Private m_ConfigString As String
        ''' <summary>
        ''' Rebuilds the string from the current property values on every read, so changes made
        ''' through the setters always show up.
        ''' </summary>
        Public ReadOnly Property ConfigString() As String
            Get
                SetConfigString()
                Return m_ConfigString
            End Get
        End Property

        ''' <summary>
        ''' Appends one selection bit. GetConfigString empties SelectedProbes first and then calls
        ''' this once per probe in ProbeData order.
        ''' </summary>
        Public Sub SetSelectedProbe(ByVal value As Boolean)
            If value = True Then
                SelectedProbes = SelectedProbes & "1"
            Else
                SelectedProbes = SelectedProbes & "0"
            End If
        End Sub

        ''' <summary>
        ''' Returns the next selection bit and advances the cursor. An empty or Nothing bit string,
        ''' or a cursor past its end, yields False. That covers probes added to the group after the
        ''' string was saved; it also means a shorter string simply leaves the extra probes
        ''' unselected.
        ''' </summary>
        Public Function GetSelectedProbe() As Boolean
            If String.IsNullOrEmpty(SelectedProbes) = True Then Return False
            If SelectedProbeIndex >= SelectedProbes.Length Then Return Nothing
            Dim val As String = SelectedProbes(SelectedProbeIndex)
            If val = "1" Then GetSelectedProbe = True Else GetSelectedProbe = False
            SelectedProbeIndex += 1
        End Function

        ''' <summary>
        ''' A Nothing or empty string, or any field count other than seven, leaves every property at
        ''' its default: Nothing strings, 0 indices and no selection bits. Fields 4 and 5 are
        ''' converted to Integer implicitly, so non-numeric text there throws, and InitGroupAdjust's
        ''' handler catches it.
        ''' </summary>
        Public Sub New(ByVal configString As String)
            If String.IsNullOrEmpty(configString) = True Then Exit Sub
            SelectedProbeIndex = 0

            Dim cfg() As String = configString.Split(";")

            If cfg.Length <> 7 Then Exit Sub

            HumiRef = cfg(0)
            HumiRefDP = cfg(1)
            HumiRefTemp = cfg(2)
            TempRef = cfg(3)
            HumiRefSelect = cfg(4)
            TempRefSelect = cfg(5)
            SelectedProbes = cfg(6)

        End Sub

        ''' <summary>
        ''' Joins the seven fields in the same order the constructor splits them, so a string read
        ''' back produces the same values.
        ''' </summary>
        Private Sub SetConfigString()
            m_ConfigString = HumiRef & ";"
            m_ConfigString &= HumiRefDP & ";"
            m_ConfigString &= HumiRefTemp & ";"
            m_ConfigString &= TempRef & ";"
            m_ConfigString &= HumiRefSelect & ";"
            m_ConfigString &= TempRefSelect & ";"
            m_ConfigString &= SelectedProbes
        End Sub
    End Class

    ''' <summary>
    ''' User painting with double buffering cuts flicker while the grid is reset on every probe step
    ''' of the loops below.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' Must run before any other member is used, because it creates ViewConfig, HC2Driver and
    ''' ProbeData. Any exception is logged, which can leave the control partly filled.
    ''' </summary>
    Friend Sub InitGroupAdjust(ByVal netSettings As IniFile.StrNetzGroupHW4, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)
        Try
            ViewConfig = New Config(netSettings.GroupAdjust)
            HC2Driver = New HygroClip(" "c)
            ProbeData = New List(Of AdjustProbeInfo)
            ' ApplyLanguageSettings adds the first item of each combo box and selects index 0.
            ' Math.Min below clamps a saved index to the items present at this point, so a saved
            ' index of 5 becomes 0 when only one item exists.
            ApplyLanguageSettings()
            cbHumiMode.SelectedIndex = Math.Min(ViewConfig.HumiRefSelect, cbHumiMode.Items.Count - 1)
            cbTempMode.SelectedIndex = Math.Min(ViewConfig.TempRefSelect, cbTempMode.Items.Count - 1)
            ' The text boxes are filled after the combo indices are set, because the
            ' SelectedIndexChanged handlers clear txbHumiRef, txbDpRef and txbTempRef. Setting
            ' txbDpRef and txbDpTempRef runs CalcDpRef; txbHumiRef is written last, so the saved
            ' value wins.
            txbDpRef.Text = ViewConfig.HumiRefDP
            txbDpTempRef.Text = ViewConfig.HumiRefTemp
            txbTempRef.Text = ViewConfig.TempRef
            txbHumiRef.Text = ViewConfig.HumiRef
            GroupName = netSettings.sNetzName
            ProbeData.Clear()

            Dim devGP As New List(Of Integer)
            Dim repetition As Integer
            ' Fills devGP with the group's device indices in tree order. Probes are then added in
            ' that order, and that order must match the order in which the saved selection bits
            ' were written.
            UCtrlNet.GetTreeSortedDevices(netSettings.iNetzGroup, devGP)
            For Each devIndex As Integer In devGP
                For repetition = 0 To devices(devIndex).DeviceMaxProbeCount - 1
                    ' Hidden probes get no entry and use no selection bit. Making a probe visible
                    ' or hidden therefore shifts the bits of every later probe.
                    If devices(devIndex).ProbeVisible(repetition) = False Then Continue For
                    AddProbe(devices(devIndex), repetition, ViewConfig.GetSelectedProbe)
                Next
            Next

            ' Index 0 of measurement is skipped. From index 1 on, each entry is paired with the
            ' device at the same index.
            For index As Integer = 1 To measurement.Length - 1
                UpdateValues(measurement(index).MyData, devices(index).bAvailable)
            Next

            ' Binding happens after all probes are added and their first values filled, so the
            ' grid shows the complete list in one pass.
            GroupAdjustDataBindingSource.DataSource = ProbeData
            CheckSelectedProbes()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing before InitGroupAdjust has run. Otherwise it copies the current inputs and
    ''' combo indices into ViewConfig and rewrites the selection bits from ProbeData, so the result
    ''' always reflects the screen at the moment of the call.
    ''' </summary>
    Public Function GetConfigString() As String
        If ViewConfig Is Nothing Then Return Nothing

        ViewConfig.HumiRef = txbHumiRef.Text
        ViewConfig.HumiRefDP = txbDpRef.Text
        ViewConfig.HumiRefTemp = txbDpTempRef.Text
        ViewConfig.TempRef = txbTempRef.Text
        ViewConfig.HumiRefSelect = cbHumiMode.SelectedIndex
        ViewConfig.TempRefSelect = cbTempMode.SelectedIndex

        ViewConfig.SelectedProbes = ""
        For Each prb As AdjustProbeInfo In ProbeData
            ViewConfig.SetSelectedProbe(prb.Selected)
        Next

        Return ViewConfig.ConfigString
    End Function


    ''' <summary>
    ''' Applies one device's measurement to every ProbeData entry with the same serial number, then
    ''' resets the grid binding. When the device is not available, its probes show "---" for both
    ''' values.
    ''' </summary>
    Public Sub UpdateValues(ByVal device As Command.tsMeasurement, ByVal DeviceAvailable As Boolean)
        Try
            If ProbeData Is Nothing Then Exit Sub

            For Each probe As AdjustProbeInfo In ProbeData
                ' One device can have several entries, one per probe, so the loop does not stop at
                ' the first match.
                If probe.Device.SerialNumber <> device.SerialNumber Then Continue For
                If device.Probe Is Nothing Then Continue For
                ' Skips the entry when the probe array is shorter than the probe number.
                If device.Probe.Length < probe.Device.ProbeNumber Then Continue For

                If DeviceAvailable = True Then
                    With device.Probe(probe.Device.ProbeNumber)
                        If .Description IsNot Nothing Then probe.Description = .Description
                        If .SerialNumber IsNot Nothing Then probe.Serialnumber = .SerialNumber
                        If .Value1Status.Value = Command.eProbeStatus.VALID Then
                            ' These probe types carry no humidity in Value1, so the humidity
                            ' column shows "---" even when Value1 is valid.
                            If .Type = Command.eProbeType.LOWDP Or _
                               .Type = Command.eProbeType.PRESSURE Or _
                               .Type = Command.eProbeType.AZTL Or _
                               .Type = Command.eProbeType.ANALOG Or _
                               .Type = Command.eProbeType.DIGITAL_INPUT Then
                                probe.Humi = "---"
                            Else
                                probe.Humi = SingleToString(.Value1, .Value1Unit)
                            End If

                        Else
                            probe.Humi = "---"
                        End If
                        If .Value2Status.Value = Command.eProbeStatus.VALID Then
                            probe.Temp = SingleToString(.Value2, .Value2Unit)
                        ' An AZTL probe with no valid Value2 shows its Value1 in the temperature
                        ' column.
                        ElseIf .Type = Command.eProbeType.AZTL Then
                            probe.Temp = SingleToString(.Value1, .Value1Unit)
                        Else
                            probe.Temp = "---"
                        End If
                        ' The heating flag comes from the device alert, not from the probe, so
                        ' every probe of a heating device is marked. The adjust handlers refuse to
                        ' talk to a heating probe.
                        Select Case device.Alert.IsHeating
                            Case True
                                probe.IsHeating = True
                            Case False
                                probe.IsHeating = False
                        End Select
                    End With
                Else
                    probe.Humi = "---"
                    probe.Temp = "---"
                End If
            Next

            GroupAdjustDataBindingSource.ResetBindings(False)
            ' When a probe is chosen as reference, the reference box mirrors that probe's latest
            ' reading. Humidity entries start at combo index 4 and temperature entries at index 1,
            ' so humidity index 5 reads ProbeData(1) and temperature index 3 reads ProbeData(2).
            If cbHumiMode.SelectedIndex > 3 Then txbHumiRef.Text = ProbeData(cbHumiMode.SelectedIndex - 4).Humi
            If cbTempMode.SelectedIndex > 0 Then txbTempRef.Text = ProbeData(cbTempMode.SelectedIndex - 1).Temp
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Every probe starts with "---" in all text columns until UpdateValues or an Info run fills
    ''' real values.
    ''' </summary>
    Private Sub AddProbe(ByVal device As DeviceSettings, ByVal probeNumber As Integer, ByVal selected As Boolean)
        Try
            Dim newItem As New AdjustProbeInfo(device.sUnitSerialNumber, probeNumber)

            SetDeviceAddressing(newItem.Device, device)
            newItem.Selected = selected
            newItem.Description = "---"
            newItem.Serialnumber = "---"
            newItem.Humi = "---"
            newItem.Temp = "---"

            ProbeData.Add(newItem)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the bus address and baud rate, then picks the port and the communication type. An
    ''' empty unit interface address means the device sits behind the master interface as an RS485
    ''' slave; otherwise it has its own port. Interface codes 0, 1 and 2 map to COM, USB and TCP;
    ''' any other code leaves InterfaceName unchanged.
    ''' </summary>
    Private Sub SetDeviceAddressing(ByVal device As AdjustDeviceInfo, ByVal setting As DeviceSettings)
        Try
            device.RS485Adr = setting.byUnitAddress
            device.Baudrate = setting.sUnitBaudrate

            If setting.sUnitInterfaceAdr = "" Then
                'Master Einstellungen verwenden
                device.RS485Slave = True
                If setting.iMasterInterface = 0 Then device.InterfaceName = Communication.ePortType.COM
                If setting.iMasterInterface = 1 Then device.InterfaceName = Communication.ePortType.USB
                If setting.iMasterInterface = 2 Then device.InterfaceName = Communication.ePortType.TCP
                device.InterfaceAddress = setting.sMasterInterfaceAdr
            Else
                'INI Einstellungen
                device.RS485Slave = False
                If setting.iUnitInterface = 0 Then device.InterfaceName = Communication.ePortType.COM
                If setting.iUnitInterface = 1 Then device.InterfaceName = Communication.ePortType.USB
                If setting.iUnitInterface = 2 Then device.InterfaceName = Communication.ePortType.TCP
                device.InterfaceAddress = setting.sUnitInterfaceAdr
            End If

            ' The unit ID letter picks the adjustment path. Lookups are case sensitive, so "F" and
            ' "f" lead to different types. Any letter not listed falls through to HC1_Flex.
            If setting.sUnitID = "F" Then
                device.Type = AdjustDeviceInfo.CommType.HC2_Direct
            ElseIf setting.sUnitID = "K" Then
                device.Type = AdjustDeviceInfo.CommType.HC2_HygroLog
            ElseIf setting.sUnitID = "H" Or setting.sUnitID = "P" Then
                device.Type = AdjustDeviceInfo.CommType.HC2_HCC
            ElseIf setting.sUnitID = "L" Then
                device.Type = AdjustDeviceInfo.CommType.HC1_HygroLog
            ElseIf setting.sUnitID = "D" Then
                device.Type = AdjustDeviceInfo.CommType.HC1_Digi
            ElseIf setting.sUnitID = "S" Then
                device.Type = AdjustDeviceInfo.CommType.HC1_Hygrostat
            ElseIf setting.sUnitID = "T" Then
                device.Type = AdjustDeviceInfo.CommType.HC2_HCC
            ElseIf setting.sUnitID = "G" Then 'GO
                device.Type = AdjustDeviceInfo.CommType.NoAdjust
            ElseIf setting.sUnitID = "g" Then 'GL
                device.Type = AdjustDeviceInfo.CommType.NoAdjust
            ElseIf setting.sUnitID = "E" Then
                ' For unit ID "E", only unit types 50–59 and 60–69 go through HC2_HCC. Every other
                ' unit type cannot be adjusted.
                If setting.sUnitType >= 50 And setting.sUnitType <= 59 Then
                    device.Type = AdjustDeviceInfo.CommType.HC2_HCC
                ElseIf setting.sUnitType >= 60 And setting.sUnitType <= 69 Then
                    device.Type = AdjustDeviceInfo.CommType.HC2_HCC
                Else
                    device.Type = AdjustDeviceInfo.CommType.NoAdjust

                End If
            ElseIf setting.sUnitID = "f" Then
                device.Type = AdjustDeviceInfo.CommType.NoAdjust
            ElseIf setting.sUnitID = "d" Then
                device.Type = AdjustDeviceInfo.CommType.NoAdjust
            ElseIf setting.sUnitID = "a" Then
                device.Type = AdjustDeviceInfo.CommType.NoAdjust
            ElseIf setting.sUnitID = "C" Then
                ' For unit ID "C", only probe 1 can be adjusted, through HC2_HCC.
                If device.ProbeNumber = 1 Then
                    device.Type = AdjustDeviceInfo.CommType.HC2_HCC
                Else
                    device.Type = AdjustDeviceInfo.CommType.NoAdjust
                End If
            ElseIf setting.sUnitID = "c" Then
                device.Type = AdjustDeviceInfo.CommType.HC2_HCC
            Else
                device.Type = AdjustDeviceInfo.CommType.HC1_Flex
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Points the shared HC2Driver at one probe, including the HCC probe number and whether to
    ''' route through an HCC or a HygroLog. Callers must invoke this before every driver read or
    ''' write, because the driver keeps the last target.
    ''' </summary>
    Private Sub SetHC2DriverAddressing(ByVal device As AdjustDeviceInfo)
        Try
            HC2Driver.PortType = device.InterfaceName
            HC2Driver.PortAddress = device.InterfaceAddress

            HC2Driver.Address = device.RS485Adr
            HC2Driver.DeviceBaudrate = device.Baudrate
            HC2Driver.HCCProbeNumber = device.ProbeNumber
            HC2Driver.Slave = device.RS485Slave
            If device.Type = AdjustDeviceInfo.CommType.HC2_HCC Then HC2Driver.CommViaHCC = True Else HC2Driver.CommViaHCC = False
            If device.Type = AdjustDeviceInfo.CommType.HC2_HygroLog Then HC2Driver.CommViaHygroLog = True Else HC2Driver.CommViaHygroLog = False
            ' For routed connections, a measurement read is sent first and the method then waits
            ' 600 ms before returning. The caller's next command therefore always follows that
            ' read after a delay.
            If HC2Driver.CommViaHCC = True Or HC2Driver.CommViaHygroLog = True Then
                HC2Driver.Read(HC2Driver.Measure)
                Threading.Thread.Sleep(600)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Formats a reading with its unit. NaN becomes "---". An "aw" unit, matched
    ''' case-insensitively, gets three decimals and any other unit two: 0.4523 with "aw" gives
    ''' "0.452aw", and 45.678 with "%rh" gives "45.68%rh". A Nothing or empty unit takes the
    ''' two-decimal branch. Format follows the current culture's decimal separator.
    ''' </summary>
    Private Function SingleToString(ByVal value As Single, ByVal unit As String) As String
        If Single.IsNaN(value) = True Then
            Return "---"
        ElseIf unit > "" AndAlso unit.ToLowerInvariant = "aw" Then
            Return Format(value, "0.000") & unit
        Else
            Return Format(value, "0.00") & unit
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the list each time it opens so that probe descriptions are current. The layout is
    ''' fixed: index 0 is a typed reference, 1 a typed reference in RHS, 2 and 3 a dew point or
    ''' frost point (°C or °F texts), and 4 onward one entry per probe in ProbeData order. The
    ''' previous index is restored only while it is still in range.
    ''' </summary>
    Private Sub cbHumiMode_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHumiMode.DropDown
        Dim index As Integer = cbHumiMode.SelectedIndex
        cbHumiMode.Items.Clear()

        cbHumiMode.Items.Add(LNG("$102Referenz") & " [" & HumiUnit & "]")
        cbHumiMode.Items.Add(LNG("$102Referenz") & " [" & HumiUnit & " RHS]")
        If IsFarenheit = False Then
            cbHumiMode.Items.Add(LNG("$103"))
            cbHumiMode.Items.Add(LNG("$104"))
        Else
            cbHumiMode.Items.Add(LNG("$105"))
            cbHumiMode.Items.Add(LNG("$106"))
        End If

        For Each probe As AdjustProbeInfo In ProbeData
            cbHumiMode.Items.Add(LNG("$107Referenz") & " = " & probe.Description)
        Next

        If cbHumiMode.Items.Count > index Then cbHumiMode.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Rebuilds the list on each open: index 0 is a typed reference in °C or °F, and 1 onward one
    ''' entry per probe in ProbeData order. The previous index is restored only while it is still in
    ''' range.
    ''' </summary>
    Private Sub cbTempMode_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTempMode.DropDown
        Dim index As Integer = cbTempMode.SelectedIndex
        cbTempMode.Items.Clear()

        If IsFarenheit = False Then
            cbTempMode.Items.Add(LNG("$108Referenz in °C"))
        End If
        If IsFarenheit = True Then
            cbTempMode.Items.Add(LNG("$109Referenz in °F"))
        End If
        For Each probe As AdjustProbeInfo In ProbeData
            cbTempMode.Items.Add(LNG("$107Referenz") & " = " & probe.Description)
        Next

        If cbTempMode.Items.Count > index Then cbTempMode.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Sets which inputs are visible for the chosen humidity mode. Indices 0 and 1 allow direct
    ''' typing. Indices 2 and 3 show the dew-point or frost-point and temperature inputs and lock
    ''' txbHumiRef, which CalcDpRef fills. Index 4 and up hides all inputs because UpdateValues
    ''' copies the reference probe's reading.
    ''' </summary>
    Private Sub cbHumiMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHumiMode.SelectedIndexChanged
        If cbHumiMode.SelectedIndex = 0 Or cbHumiMode.SelectedIndex = 1 Then
            txbHumiRef.Enabled = True
            txbDpRef.Visible = False
            txbHumiRef.Text = ""
            Label6.Visible = False
            lblUnitDpRef.Visible = False
            lblUnitHumiRef.Visible = True
            Label5.Visible = False
            txbDpTempRef.Visible = False
            lblUnitDpTempRef.Visible = False

        ElseIf cbHumiMode.SelectedIndex <= 3 Then
            txbHumiRef.Enabled = False
            txbDpRef.Visible = True
            txbHumiRef.Text = ""
            txbDpRef.Text = ""
            Label6.Visible = True
            lblUnitDpRef.Visible = True
            lblUnitHumiRef.Visible = True
            Label5.Visible = True
            txbDpTempRef.Visible = True
            lblUnitDpTempRef.Visible = True
            If cbHumiMode.SelectedIndex = 2 Then
                Label6.Text = LNG("$110Dewpoint")
            End If
            If cbHumiMode.SelectedIndex = 3 Then
                Label6.Text = LNG("$111Frostpoint")
            End If
        Else
            txbHumiRef.Enabled = False
            txbDpRef.Visible = False
            Label6.Visible = False
            lblUnitDpRef.Visible = False
            lblUnitHumiRef.Visible = False
            Label5.Visible = False
            txbDpTempRef.Visible = False
            lblUnitDpTempRef.Visible = False
        End If

        ' Maps the combo index to a ProbeData index: 4 becomes probe 0 and 6 becomes probe 2.
        ' Indices 0–3 give a negative value, so no probe counts as reference. Index -1, meaning no
        ' selection, gives -5.
        HumiReferenceProbe = cbHumiMode.SelectedIndex - 4
    End Sub

    ''' <summary>
    ''' Index 0 means a typed temperature reference. Any higher index locks the box, and
    ''' UpdateValues fills it from the reference probe.
    ''' </summary>
    Private Sub cbTempMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTempMode.SelectedIndexChanged
        If cbTempMode.SelectedIndex = 0 Then
            txbTempRef.Enabled = True
            txbTempRef.Text = ""
            lblUnitTempRef.Visible = True
        Else
            txbTempRef.Enabled = False
            lblUnitTempRef.Visible = False
        End If

        ' Maps the combo index to a ProbeData index: 1 becomes probe 0. Index 0 gives -1, meaning
        ' no reference probe.
        TempReferenceProbe = cbTempMode.SelectedIndex - 1
    End Sub

    ''' <summary>
    ''' Reads the status of each selected HC2 probe other than the humidity reference. It records
    ''' write protection, the number of acquired humidity points, the serial number and whether the
    ''' probe reports in aw. Acquire and Adjust rely on those fields, which is why their buttons are
    ''' only enabled here, after the loop has finished.
    ''' </summary>
    Private Sub btnHumiInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiInfo.Click
        Try
            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Sub
            End If

            For Each probe As AdjustProbeInfo In ProbeData
                If probe.Selected = True And IsHumiRef(probe) = False Then
                    ' Only types numbered 0–2 take the HC2 path. Other selected types keep their
                    ' Info text but still get the grid refresh below.
                    If probe.Device.Type < 3 Then
                        probe.Info = LNG("$121reading...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        ' DoEvents lets the grid repaint the "reading..." text before the blocking
                        ' serial exchange starts.
                        Application.DoEvents()

                        SetHC2DriverAddressing(probe.Device)
                        ' A probe whose device reports heating is not queried, and its Info shows
                        ' the heating notice instead.
                        If probe.IsHeating = True Then
                            probe.Info = LNG("$148HeatingAktiv")
                        Else
                            If HC2Driver.Read(HC2Driver.StatusInfo) = eCODE.SUCCESS Then
                                probe.WriteProtect = HC2Driver.StatusInfo.WriteProtect
                                probe.HumiAcquired = HC2Driver.StatusInfo.Aquired
                                If probe.WriteProtect = False Then
                                    ' The status is shown first. A failed MFG read then overwrites
                                    ' Info with the error text, even though the status values were
                                    ' already stored.
                                    probe.Info = LNG("$122Feuchte Punkte erfasst") & ": " & HC2Driver.StatusInfo.Aquired
                                Else
                                    probe.Info = LNG("$123Schreibgeschützt")
                                End If
                                If HC2Driver.Read(HC2Driver.MFG) = eCODE.SUCCESS Then
                                    probe.Serialnumber = HC2Driver.MFG.SerialNumber
                                    probe.AwUnit = HC2Driver.MFG.AwUnit
                                Else
                                    probe.Info = LNG("$124Fehler")
                                End If
                            Else
                                probe.Info = LNG("$124Fehler")
                            End If
                        End If
                    End If
                Else
                    If IsHumiRef(probe) = False Then probe.Info = LNG("$125not used") Else probe.Info = "= " & LNG("$100Humi Reference")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next

            btnHumiAcquire.Enabled = True
            btnHumiAdjust.Enabled = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sends an acquire command with the humidity reference to each selected HC2 probe that is not
    ''' write protected and is not the humidity reference. Each probe stores the point, and the
    ''' reported count of stored points is shown.
    ''' </summary>
    Private Sub btnHumiAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiAcquire.Click
        Try
            HC2Driver.Adjust.ProbeNumber = 0
            HC2Driver.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Aquire
            HC2Driver.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi

            ' A reference typed in aw is scaled to percent, so 0.45 becomes 45. Each probe then
            ' gets the value in its own unit below.
            Dim refvalue As Single = RoVal(txbHumiRef.Text)

            If txbHumiRef.Text.ToLower.Contains("aw") Then
                refvalue = refvalue * 100

            End If


            ' The dew point and frost point references reach the probe as humidity (see DpToHumi, FpToHumi).
            If cbHumiMode.SelectedIndex = 2 Then HC2Driver.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
            If CheckHumiRefValue(HC2Driver.Adjust.RefValue) = False Then Exit Sub

            For Each probe As AdjustProbeInfo In ProbeData
                ' Write-protected probes are skipped before any other check, so their Info text
                ' stays as the last Info run left it.
                If probe.WriteProtect = True Then Continue For
                If probe.Selected = True And IsHumiRef(probe) = False Then
                    If probe.Device.Type <= 2 Then
                        probe.Info = LNG("$130writing...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()
                        If probe.IsHeating = True Then
                            probe.Info = LNG("$148HeatingAktiv")
                        Else
                            SetHC2DriverAddressing(probe.Device)
                            If probe.Device.Type = AdjustDeviceInfo.CommType.HC2_HCC Or probe.Device.Type = AdjustDeviceInfo.CommType.HC2_HygroLog Then
                                ' HCC and HygroLog routed probes get an extra 1.5 s pause after
                                ' addressing before the acquire command is sent.
                                Threading.Thread.Sleep(1500)
                            End If

                            ' Probes reporting in aw get the reference back as a fraction with
                            ' resolution 4; all others get the percent value with resolution 2.
                            ' Example: 45 becomes 0.45 for an aw probe.
                            HC2Driver.Adjust.RefValue = IIf(probe.AwUnit = True, refvalue / 100, refvalue)
                            HC2Driver.Adjust.RefValueResolution = IIf(probe.AwUnit = True, 4, 2)
                            Dim res As eCODE
                            res = HC2Driver.Write(HC2Driver.Adjust, -1)
                            If res = eCODE.SUCCESS Then
                                ' After a successful acquire, the acquisition date is stamped into
                                ' the probe's FDA record when that record could be read. The outcome
                                ' is then taken from the status read.
                                If HC2Driver.Read(HC2Driver.FDAInfo) = eCODE.SUCCESS Then
                                    HC2Driver.FDAInfo.AquireDate = Now
                                    HC2Driver.Write(HC2Driver.FDAInfo, -1)
                                End If

                                res = HC2Driver.Read(HC2Driver.StatusInfo)
                            End If

                            ' res holds the status read result when the acquire succeeded, or the
                            ' failed acquire result otherwise. Either way, one check covers both
                            ' steps.
                            If res = eCODE.SUCCESS Then
                                probe.Info = LNG("$122Feuchte Punkte erfasst") & ": " & HC2Driver.StatusInfo.Aquired
                                probe.HumiAcquired = HC2Driver.StatusInfo.Aquired
                            Else
                                probe.Info = LNG("$124Fehler")
                            End If
                        End If
                    End If
                Else
                    If IsHumiRef(probe) = False Then probe.Info = LNG("$125not used")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Tells each eligible HC2 probe to compute its humidity adjustment from the points it has
    ''' already acquired. Success requires that the status reports zero acquired points afterwards.
    ''' Each successful probe is logged as user event 270, gets its FDA record updated, and is
    ''' passed to the adjustment protocol.
    ''' </summary>
    Private Sub btnHumiAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiAdjust.Click
        Try
            Dim AdjustedProbes As New List(Of AdjustProbeInfo)
            HC2Driver.Adjust.ProbeNumber = 0
            HC2Driver.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
            HC2Driver.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi

            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Sub
            End If

            Dim res As eCODE
            For Each probe As AdjustProbeInfo In ProbeData
                If probe.WriteProtect = True Then Continue For
                If probe.Selected = True And IsHumiRef(probe) = False Then
                    If probe.Device.Type <= 2 Then
                        probe.Info = LNG("$130writing...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()

                        SetHC2DriverAddressing(probe.Device)
                        ' HumiPoints is filled with the stored adjustment values before the adjust
                        ' command. WriteHumiFDA later copies them into the FDA record. The result
                        ' of this read is replaced by the Write result on the next line.
                        If probe.HumiPoints Is Nothing Then probe.HumiPoints = New AquiredPoints
                        probe.HumiPoints.Count = probe.HumiAcquired
                        probe.HumiPoints.ReadMode = AquiredPoints.eReadMode.AdjValues
                        res = HC2Driver.Read(probe.HumiPoints)
                        res = HC2Driver.Write(HC2Driver.Adjust, -1)
                        If res = eCODE.SUCCESS Then
                            res = HC2Driver.Read(HC2Driver.StatusInfo)
                        End If

                        ' A successful adjust clears the acquired points, so a nonzero count after
                        ' a successful status read is still treated as an error.
                        If res = eCODE.SUCCESS And HC2Driver.StatusInfo.Aquired = 0 Then
                            'JUS   $270  ! Justiervorgang
                            Var.INI.WriteUserEvt(Now, 270, probe.Description & " " & probe.Serialnumber)
                            WriteHumiFDA(probe)
                            AdjustedProbes.Add(probe)
                            probe.Info = LNG("$131Feuchte Justieren OK")
                            probe.HumiAcquired = HC2Driver.StatusInfo.Aquired
                        Else
                            probe.Info = LNG("$124Fehler")
                        End If
                    End If
                Else
                    If IsHumiRef(probe) = False Then probe.Info = LNG("$125not used")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()

            Next

            ' The protocol check runs after every adjust run, including one where no probe
            ' succeeded and the list is empty.
            If Protocoll Is Nothing Then Protocoll = New AdjustProtocoll
            Protocoll.CheckHumiProtocoll(AdjustedProbes)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads status and the stored temperature acquisition points of each selected HC2 probe other
    ''' than the temperature reference. Acquire and Adjust use the probe's TempPoints and
    ''' WriteProtect values that this sets.
    ''' </summary>
    Private Sub btnTempInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempInfo.Click
        Try
            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Sub
            End If

            For Each probe As AdjustProbeInfo In ProbeData
                If probe.Selected = True And IsTempRef(probe) = False Then
                    If probe.Device.Type <= 2 Then
                        probe.Info = LNG("$121reading...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()

                        SetHC2DriverAddressing(probe.Device)

                        If probe.IsHeating = True Then
                            probe.Info = LNG("$148HeatingAktiv")
                        Else
                            If HC2Driver.Read(HC2Driver.StatusInfo) <> eCODE.SUCCESS Then
                                probe.Info = LNG("$124Fehler")
                                ' On a failed status read, Continue For skips the grid refresh at
                                ' the end of the loop for this probe. The refresh for the next
                                ' probe shows the new text.
                                Continue For
                            End If

                            probe.WriteProtect = HC2Driver.StatusInfo.WriteProtect
                            If probe.WriteProtect = True Then
                                probe.Info = LNG("$123Schreibgeschützt")
                                Continue For
                            End If

                            If probe.TempPoints Is Nothing Then probe.TempPoints = New DeviceTempAquire
                            Dim res As eCODE = HC2Driver.Read(probe.TempPoints)
                            ' A stored count above 2 is outside the two-point scheme, so it is
                            ' treated as no points. This reset only changes the in-memory copy.
                            If probe.TempPoints.AquireCount > 2 Then probe.TempPoints.AquireCount = 0
                            If res = eCODE.SUCCESS Then
                                probe.Info = LNG("$132Temperatur Punkte erfasst") & ": " & probe.TempPoints.AquireCount
                                probe.TempAcquired = probe.TempPoints.AquireCount
                                If probe.Device.Type = AdjustDeviceInfo.CommType.HC2_HygroLog Then
                                    If HC2Driver.Read(HC2Driver.MFG) = eCODE.SUCCESS Then probe.Serialnumber = HC2Driver.MFG.SerialNumber
                                End If
                            Else
                                probe.Info = LNG("$124Fehler")
                            End If
                        End If
                    End If
                Else
                    If IsTempRef(probe) = False Then probe.Info = LNG("$125not used") Else probe.Info = "= " & LNG("$101Temp Reference")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next

            btnTempAcquire.Enabled = True
            btnTempAdjust.Enabled = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one temperature point per call to each eligible HC2 probe, up to two. A count of 0
    ''' fills slot 1 and a count of 1 fills slot 2. A probe that already has two points is left
    ''' unchanged, and its count is shown.
    ''' </summary>
    Private Sub btnTempAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempAcquire.Click
        Try
            Dim refvalue As Single
            ' refvalue comes back in °C whatever the display unit is. A failed check has already
            ' shown a tooltip.
            If CheckTempRefValue(refvalue) = False Then Exit Sub

            For Each probe As AdjustProbeInfo In ProbeData
                If probe.WriteProtect = True Then Continue For
                If probe.Selected = True And IsTempRef(probe) = False Then
                    If probe.Device.Type <= 2 Then
                        probe.Info = LNG("$130writing...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()

                        If probe.IsHeating = True Then
                            probe.Info = LNG("$148HeatingAktiv")
                        Else
                            SetHC2DriverAddressing(probe.Device)

                            If probe.TempPoints Is Nothing Then probe.TempPoints = New DeviceTempAquire
                            If HC2Driver.Read(probe.TempPoints) <> eCODE.SUCCESS Then
                                probe.Info = LNG("$124Fehler")
                                Continue For
                            Else
                                probe.TempAcquired = probe.TempPoints.AquireCount
                                If probe.TempPoints.AquireCount > 2 Then probe.TempPoints.AquireCount = 0
                                If probe.TempPoints.AquireCount = 2 Then
                                    probe.Info = LNG("$132Temperatur Punkte erfasst") & ": " & probe.TempAcquired
                                    Continue For
                                ElseIf probe.TempPoints.AquireCount = 0 Then
                                    probe.TempPoints.RefValue1 = refvalue
                                    ' The stored reference must match the probe's own unit. When
                                    ' the probe's reading text contains "F", the °C value is
                                    ' turned back into °F: 25 becomes 25 × 1.8 + 32 = 77.
                                    If probe.Temp.Contains("F") Then probe.TempPoints.RefValue1 = probe.TempPoints.RefValue1 * 1.8 + 32
                                    ' The nominal value is the probe's reading shown in the grid
                                    ' at the moment of the click, parsed from its text.
                                    probe.TempPoints.NominalValue1 = RoVal(probe.Temp)
                                Else
                                    probe.TempPoints.RefValue2 = refvalue
                                    If probe.Temp.Contains("F") Then probe.TempPoints.RefValue2 = probe.TempPoints.RefValue2 * 1.8 + 32
                                    probe.TempPoints.NominalValue2 = RoVal(probe.Temp)
                                End If
                                probe.TempPoints.AquireDate = Now
                                ' The count is raised only in memory before the write. If the
                                ' write fails, the probe keeps its old stored count, but this
                                ' in-memory copy keeps the higher one until the next read.
                                probe.TempPoints.AquireCount += 1
                                If HC2Driver.Write(probe.TempPoints, -1) = eCODE.SUCCESS Then
                                    probe.TempAcquired = probe.TempPoints.AquireCount
                                    probe.Info = LNG("$132Temperatur Punkte erfasst") & ": " & probe.TempAcquired
                                Else
                                    probe.Info = LNG("$124Fehler")
                                End If
                            End If
                        End If
                    End If
                Else
                    If IsTempRef(probe) = False Then probe.Info = LNG("$125not used")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the stored temperature points of each eligible HC2 probe into new coefficients. With
    ''' one point, only the offset changes; with two, the offset and coefficient A change through
    ''' AdjustTemp2P. After a successful write, the point count on the probe is reset so that the
    ''' next acquire starts from slot 1.
    ''' </summary>
    Private Sub btnTempAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempAdjust.Click
        Try
            Dim AdjustedProbes As New List(Of AdjustProbeInfo)

            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Sub
            End If

            For Each probe As AdjustProbeInfo In ProbeData
                If probe.WriteProtect = True Then Continue For
                If probe.Selected = True And IsTempRef(probe) = False Then
                    If probe.Device.Type <= 2 Then
                        probe.Info = LNG("$130writing...")
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()

                        SetHC2DriverAddressing(probe.Device)
                        If probe.TempPoints Is Nothing Then probe.TempPoints = New DeviceTempAquire
                        Dim res As eCODE
                        res = HC2Driver.Read(probe.TempPoints)
                        If res <> eCODE.SUCCESS Then
                            probe.Info = LNG("$124Fehler")
                            Continue For
                        Else
                            probe.TempAcquired = probe.TempPoints.AquireCount
                            ' With no stored points there is nothing to fit, so the probe is
                            ' skipped and the count 0 is shown.
                            If probe.TempAcquired = 0 Then
                                probe.Info = LNG("$132Temperatur Punkte erfasst") & ": 0"
                                Continue For
                            End If
                            ' The coefficient model works in °C, so points stored by a °F probe
                            ' are converted first. Example: 77 °F gives (77 − 32) / 1.8 = 25 °C.
                            ' They are converted back after success, so that the FDA record and
                            ' the stored points stay in the probe's unit.
                            If probe.Temp.Contains("F") Then
                                probe.TempPoints.RefValue1 = (probe.TempPoints.RefValue1 - 32) / 1.8
                                probe.TempPoints.RefValue2 = (probe.TempPoints.RefValue2 - 32) / 1.8
                                probe.TempPoints.NominalValue1 = (probe.TempPoints.NominalValue1 - 32) / 1.8
                                probe.TempPoints.NominalValue2 = (probe.TempPoints.NominalValue2 - 32) / 1.8
                            End If
                            ' Any count above 1 goes through AdjustTemp2P. That function
                            ' changes the coefficients only when two points are stored.
                            If probe.TempPoints.AquireCount = 1 Then
                                If probe.Device.Type = AdjustDeviceInfo.CommType.HC2_HCC Or probe.Device.Type = AdjustDeviceInfo.CommType.HC2_HygroLog Then
                                    Threading.Thread.Sleep(1500)
                                End If
                                Dim newKoeff As New DeviceTempCoefficients
                                res = HC2Driver.Read(newKoeff)
                                If res <> eCODE.SUCCESS Then
                                    probe.Info = LNG("$124Fehler")
                                    Continue For
                                End If
                                ' One-point adjustment: the raw count for the probe's reading is
                                ' computed with the current coefficients. The offset is then
                                ' solved so that this same count maps to the reference
                                ' temperature.
                                Dim tempCount As Single = CalcCount(probe.TempPoints.NominalValue1, newKoeff)
                                Dim tempOffset As Single = CalcOffset(probe.TempPoints.RefValue1, tempCount, newKoeff)
                                newKoeff.Offset = tempOffset
                                res = HC2Driver.Write(newKoeff, -1)
                            Else
                                Dim newKoeff As New DeviceTempCoefficients
                                res = HC2Driver.Read(newKoeff)
                                If res <> eCODE.SUCCESS Then
                                    probe.Info = LNG("$124Fehler")
                                    Continue For
                                End If
                                AdjustTemp2P(probe, newKoeff)
                                res = HC2Driver.Write(newKoeff, -1)
                            End If

                            If res = eCODE.SUCCESS Then
                                'JUS   $270  ! Justiervorgang
                                If probe.Temp.Contains("F") Then
                                    probe.TempPoints.RefValue1 = probe.TempPoints.RefValue1 * 1.8 + 32
                                    probe.TempPoints.RefValue2 = probe.TempPoints.RefValue2 * 1.8 + 32
                                    probe.TempPoints.NominalValue1 = probe.TempPoints.NominalValue1 * 1.8 + 32
                                    probe.TempPoints.NominalValue2 = probe.TempPoints.NominalValue2 * 1.8 + 32
                                End If
                                Var.INI.WriteUserEvt(Now, 270, probe.Description & " " & probe.Serialnumber)
                                ' WriteTempFDA runs before the count is reset, so the record still
                                ' sees whether one or two points were used.
                                WriteTempFDA(probe)
                                probe.TempPoints.AquireCount = 0
                                HC2Driver.Write(probe.TempPoints, -1)
                                AdjustedProbes.Add(probe)
                                probe.Info = LNG("$133Temperatur Justieren OK")
                            Else
                                probe.Info = LNG("$124Fehler")
                            End If
                        End If
                    End If
                Else
                    If IsTempRef(probe) = False Then probe.Info = LNG("$125not used")
                End If

                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next

            If Protocoll Is Nothing Then Protocoll = New AdjustProtocoll
            Protocoll.CheckTempProtocoll(AdjustedProbes)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the temperature adjustment into the device's FDA record: the date, the licence serial
    ''' number, the point count and the reference values. For a one-point adjustment, the second
    ''' slot stays 0. If the record cannot be read, nothing is written.
    ''' </summary>
    Private Sub WriteTempFDA(ByVal probe As AdjustProbeInfo)
        Try
            probe.FDAInfo = New DeviceFDAInfo
            ' probe.FDAInfo receives a separate copy of the record. The stamping below changes
            ' only the driver's FDAInfo.
            HC2Driver.Read(probe.FDAInfo)
            If HC2Driver.Read(HC2Driver.FDAInfo) = eCODE.SUCCESS Then
                HC2Driver.FDAInfo.TempAdjustDate = Now
                HC2Driver.FDAInfo.TempAdjustID = IniFile.StrLiscense.lLiscenseSNR
                HC2Driver.FDAInfo.TempAdjustCount = probe.TempPoints.AquireCount
                Dim p(1) As Single
                p(0) = probe.TempPoints.RefValue1
                If probe.TempPoints.AquireCount = 2 Then
                    p(1) = probe.TempPoints.RefValue2
                End If
                HC2Driver.FDAInfo.TempAdjustPoints = p
                HC2Driver.Write(HC2Driver.FDAInfo, -1)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the humidity adjustment into the device's FDA record: the date, the licence serial
    ''' number, the acquired point count and ten adjustment values scaled down by 100. A stored 4550
    ''' becomes 45.50. An AdjValues array with fewer than ten entries throws, which is logged, and
    ''' then nothing is written.
    ''' </summary>
    Private Sub WriteHumiFDA(ByVal probe As AdjustProbeInfo)
        Try
            probe.FDAInfo = New DeviceFDAInfo
            HC2Driver.Read(probe.FDAInfo)
            If HC2Driver.Read(HC2Driver.FDAInfo) = eCODE.SUCCESS Then
                HC2Driver.FDAInfo.HumiAdjustDate = Now
                HC2Driver.FDAInfo.HumiAdjustID = IniFile.StrLiscense.lLiscenseSNR
                HC2Driver.FDAInfo.HumiAdjustCount = probe.HumiPoints.Count

                Dim tmp(9) As Single
                For index As Integer = 0 To 9
                    tmp(index) = probe.HumiPoints.AdjValues(index) / 100
                Next
                HC2Driver.FDAInfo.HumiAdjustPoints = tmp
                HC2Driver.Write(HC2Driver.FDAInfo, -1)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Info step for HC1_* probes. The mode decides which reference probe to skip. Each selected
    ''' probe is queried with the ReadStatus* function matching its type. A type not listed leaves
    ''' res False, so the probe shows the error text. The one-point and multi-point buttons for that
    ''' mode are enabled afterwards.
    ''' </summary>
    Private Sub ReadHC1Info(ByVal mode As AdjustParameter)
        Try
            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Sub
            End If

            Dim IsRefProbe As Boolean
            For Each probe As AdjustProbeInfo In ProbeData
                ' The humidity test resets IsRefProbe for every probe, and the temperature test
                ' can only set it. Both tests must stay in this order.
                If mode = AdjustParameter.Humi And IsHumiRef(probe) = True Then
                    IsRefProbe = True
                Else
                    IsRefProbe = False
                End If
                If mode = AdjustParameter.Temp And IsTempRef(probe) = True Then
                    IsRefProbe = True
                End If

                If probe.Selected = True And IsRefProbe = False Then
                    probe.Info = LNG("$121reading...")
                    Dim res As Boolean = False
                    GroupAdjustDataBindingSource.ResetBindings(False)
                    Application.DoEvents()

                    If probe.Device.Type = AdjustDeviceInfo.CommType.HC1_HygroLog Then
                        res = ReadStatusHygroLogNT(probe)

                    ElseIf probe.Device.Type = AdjustDeviceInfo.CommType.HC1_Digi Then
                        res = ReadStatusDigiInterface(probe)

                    ElseIf probe.Device.Type = AdjustDeviceInfo.CommType.HC1_Hygrostat Then
                        res = ReadStatusHygroStat(probe)

                    ElseIf probe.Device.Type = AdjustDeviceInfo.CommType.HC1_Flex Then
                        res = ReadStatusHygroFlex(probe)

                    End If

                    If res = False Then
                        probe.Info = LNG("$124Fehler")
                    Else
                        If probe.WriteProtect = False Then
                            probe.Info = LNG("$134OK")
                        Else
                            probe.Info = LNG("$123Schreibgeschützt")
                        End If
                    End If
                Else
                    If IsHumiRef(probe) = False Then probe.Info = LNG("$125not used")
                End If
                GroupAdjustDataBindingSource.ResetBindings(False)
                Application.DoEvents()
            Next

            If mode = AdjustParameter.Humi Then
                btnHumiAdj1P.Enabled = True
                btnHumiAdjMP.Enabled = True
            Else
                btnTempAdj1P.Enabled = True
                btnTempAdjMP.Enabled = True
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one HC1 adjustment with the given mode and reference on every eligible probe. The code
    ''' treats UnitSelect 0 as temperature and any value of 1 or more as humidity or dew point. On
    ''' success, the reference point is recorded in memory so the protocol check can report it.
    ''' </summary>
    Private Sub AdjustHC1(ByVal adjustInfo As HygroLogBase.tsAdjust)
        Try
            Dim AdjustedProbes As New List(Of AdjustProbeInfo)

            Dim IsRefProbe As Boolean
            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
            Else
                ' A single HygroLogBase instance is reused and re-addressed for each probe.
                ' Address, port and baud rate are set for every probe, so nothing carries over
                ' from the previous one.
                Dim Adjust As New HygroLogBase
                For Each probe As AdjustProbeInfo In ProbeData
                    If probe.WriteProtect = True Then Continue For
                    If adjustInfo.UnitSelect >= 1 And IsHumiRef(probe) = True Then
                        IsRefProbe = True
                    Else
                        IsRefProbe = False
                    End If
                    If adjustInfo.UnitSelect = 0 And IsTempRef(probe) = True Then
                        IsRefProbe = True
                    End If
                    If probe.Selected = True And IsRefProbe = False Then
                        probe.Info = "writing..."
                        GroupAdjustDataBindingSource.ResetBindings(False)
                        Application.DoEvents()

                        Adjust.Address = probe.Device.RS485Adr
                        Adjust.DeviceID = " "
                        Adjust.DeviceBaudrate = probe.Device.Baudrate
                        Adjust.Slave = probe.Device.RS485Slave
                        Adjust.PortType = probe.Device.InterfaceName
                        Adjust.PortAddress = probe.Device.InterfaceAddress
                        ' adjustInfo is passed by value, so setting the probe number changes only
                        ' this call's copy.
                        adjustInfo.Probe = probe.Device.ProbeNumber
                        If Adjust.AdjustProbe(adjustInfo) = HygroLogBase.eCode.SUCCESS Then
                            probe.Info = LNG("$135Justieren Ok")
                            If probe.FDAInfo Is Nothing Then probe.FDAInfo = New DeviceFDAInfo
                            probe.FDAInfo.AquireDate = Now
                            If adjustInfo.UnitSelect = 0 Then
                                If probe.TempPoints Is Nothing Then probe.TempPoints = New DeviceTempAquire
                                probe.TempPoints.RefValue1 = adjustInfo.RefValue
                                probe.TempPoints.NominalValue1 = RoVal(probe.Temp)
                                probe.TempPoints.AquireCount = 1
                                probe.TempPoints.AquireDate = Now
                                probe.TempAcquired = 1
                            Else
                                If probe.HumiPoints Is Nothing Then probe.HumiPoints = New AquiredPoints
                                ' Humidity points are held as hundredths in a UShort array, so a
                                ' reference of 45.5 is stored as 4550 in a one-element array.
                                probe.HumiPoints.AdjValues = New UShort() {adjustInfo.RefValue * 100}
                                probe.HumiPoints.Count = 1
                                probe.HumiAcquired = 1
                            End If
                            AdjustedProbes.Add(probe)
                        Else
                            probe.Info = LNG("$124Fehler")
                        End If
                    Else
                        If IsRefProbe = False Then probe.Info = LNG("$125not used")
                    End If
                    GroupAdjustDataBindingSource.ResetBindings(False)
                    Application.DoEvents()
                Next
            End If

            If Protocoll Is Nothing Then Protocoll = New AdjustProtocoll
            ' The protocol check runs even when no probe was selected, and then gets an empty
            ' list.
            If adjustInfo.UnitSelect >= 1 Then Protocoll.CheckHumiProtocoll(AdjustedProbes)
            If adjustInfo.UnitSelect = 0 Then Protocoll.CheckTempProtocoll(AdjustedProbes)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Reads the HygroLog's properties, copies the probe's serial number when the status holds that
    ''' probe, and takes write protection from the device lock. It returns True only on success. A
    ''' failed read or an exception falls through to the default False.
    ''' </summary>
    Private Function ReadStatusHygroLogNT(ByVal probe As AdjustProbeInfo) As Boolean
        Try
            Dim HygroLog As New HygroLogNT
            HygroLog.Address = probe.Device.RS485Adr
            HygroLog.DeviceID = "L"
            HygroLog.DeviceBaudrate = probe.Device.Baudrate
            HygroLog.Slave = probe.Device.RS485Slave
            HygroLog.PortType = probe.Device.InterfaceName
            HygroLog.PortAddress = probe.Device.InterfaceAddress

            If HygroLog.ReadProperties = HygroLogBase.eCode.SUCCESS Then
                ' The serial number is copied only when the status array holds an entry at this
                ' probe number.
                If HygroLog.StatusInfo.Probe.Length > probe.Device.ProbeNumber Then
                    probe.Serialnumber = HygroLog.StatusInfo.Probe(probe.Device.ProbeNumber).SerialNumber
                End If
                probe.WriteProtect = HygroLog.StatusInfo.DeviceLock
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Reads the digital interface's properties and status. It copies the serial number when the
    ''' probe exists and takes write protection from the device lock. It returns True only on
    ''' success, and a failure falls through to False.
    ''' </summary>
    Private Function ReadStatusDigiInterface(ByVal probe As AdjustProbeInfo) As Boolean
        Try
            Dim Digi As New HygroClipDI
            Dim DigiProperties As HygroClipDI.tsProperties
            Dim DigiStatus As HygroClipDI.tsStatus

            Digi.Address = probe.Device.RS485Adr
            Digi.DeviceID = " "
            Digi.DeviceBaudrate = probe.Device.Baudrate
            Digi.Slave = probe.Device.RS485Slave
            Digi.PortType = probe.Device.InterfaceName
            Digi.PortAddress = probe.Device.InterfaceAddress

            If Digi.ReadProperties(DigiProperties, DigiStatus) = HygroLogBase.eCode.SUCCESS Then
                If DigiStatus.Probe.Length > probe.Device.ProbeNumber Then
                    probe.Serialnumber = DigiStatus.Probe(probe.Device.ProbeNumber).SerialNumber
                End If
                probe.WriteProtect = DigiStatus.DeviceLock
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Reads the probe status from a HygroFlex. This path gives no lock state, so write protection
    ''' is always cleared. It returns True only on success.
    ''' </summary>
    Private Function ReadStatusHygroFlex(ByVal probe As AdjustProbeInfo) As Boolean
        Try
            Dim Flex As New HygroFlex
            Flex.Address = probe.Device.RS485Adr
            Flex.DeviceID = " "
            Flex.DeviceBaudrate = probe.Device.Baudrate
            Flex.Slave = probe.Device.RS485Slave
            Flex.PortType = probe.Device.InterfaceName
            Flex.PortAddress = probe.Device.InterfaceAddress

            Dim flexProperties As HygroFlex.tsProbeStatus

            If Flex.ReadProbeStatus(probe.Device.ProbeNumber, flexProperties) = HygroLogBase.eCode.SUCCESS Then
                probe.Serialnumber = flexProperties.SerialNumber
                probe.WriteProtect = False
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Reads the hygrostat's configuration to obtain the probe serial number. Write protection is
    ''' always cleared. It returns True only on success.
    ''' </summary>
    Private Function ReadStatusHygroStat(ByVal probe As AdjustProbeInfo) As Boolean
        Try

            Dim Stat As New HygroStat
            Stat.Address = probe.Device.RS485Adr
            Stat.DeviceID = " "
            Stat.DeviceBaudrate = probe.Device.Baudrate
            Stat.Slave = probe.Device.RS485Slave
            Stat.PortType = probe.Device.InterfaceName
            Stat.PortAddress = probe.Device.InterfaceAddress

            Dim statProperties As HygroStat.tsIM_Config

            If Stat.ReadProperties(statProperties) = HygroLogBase.eCode.SUCCESS Then
                probe.Serialnumber = statProperties.Probe.SNR
                probe.WriteProtect = False
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only clicks on the checkbox column of a data row change the selection. Header clicks
        ' have RowIndex −1 and are ignored.
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            ' The cell's value has not been committed yet when CellContentClick fires, so
            ' inverting it gives the state the user just clicked to. The group boxes are then
            ' re-evaluated for the new selection.
            ProbeData(e.RowIndex).Selected = Not DataGridView1.Rows(e.RowIndex).Cells(0).Value
            CheckSelectedProbes()
        End If
    End Sub

    ''' <summary>
    ''' Decides which adjustment controls may be used, based on the selected probes. Any selected
    ''' probe that cannot be adjusted disables both group boxes. This check comes first, ahead of
    ''' the HC1 and HC2 checks. A mix of both families is also refused, and a selection of HC1
    ''' probes only shows the HC1 panels. Having no probes selected leaves the boxes enabled, and
    ''' each button then shows a tooltip.
    ''' </summary>
    Private Sub CheckSelectedProbes()
        Dim HC2CProbe As Integer
        Dim HC1Probes As Integer
        Dim HC1NoAdjust As Integer

        For Each probe As AdjustProbeInfo In ProbeData
            If probe.Selected = True And probe.Device.Type <= 2 Then HC2CProbe += 1
            If probe.Selected = True And probe.Device.Type > 2 Then HC1Probes += 1
            If probe.Selected = True And probe.Device.Type = AdjustDeviceInfo.CommType.NoAdjust Then HC1NoAdjust += 1
        Next
        ' The HC1 panels are hidden first, so only the HC1-only branch below shows them again.
        pnlHumiHC1.Visible = False
        pnlTempHC1.Visible = False
        If HC1NoAdjust > 0 Then
            lblStatusInfo.Text = LNG("$147Warnung: Es sind Fühler markiert die nicht justiert werden können")
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
        ElseIf HC1Probes = 0 And HC2CProbe = 0 Then
            lblStatusInfo.Text = LNG("$120kein Fühler selektiert")
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
        ElseIf HC1Probes = 0 And HC2CProbe = 1 Then
            lblStatusInfo.Text = LNG("$140 1 Fühler selektiert (Hygroclip 2)")
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
        ElseIf HC1Probes = 0 And HC2CProbe > 0 Then
            lblStatusInfo.Text = HC2CProbe & " " & LNG("$141Fühler selektiert (Hygroclip 2)")
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
        ElseIf HC2CProbe = 0 And HC1Probes > 0 Then
            If HC1Probes = 1 Then lblStatusInfo.Text = LNG("$142 1 Fühler selektiert (Hygroclip 1)")
            If HC1Probes > 1 Then lblStatusInfo.Text = HC1Probes & " " & LNG("$143Fühler selektiert (Hygroclip 1)")
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            pnlHumiHC1.Visible = True
            pnlTempHC1.Visible = True
        Else
            lblStatusInfo.Text = LNG("$144Warnung: Hygroclip1 und Hygroclip2 Fühler können nicht gemeinsam justiert werden")
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every cell highlight as soon as it appears, so the grid works as a checklist and not
    ''' as a selection list.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        For Each Cell As DataGridViewCell In DataGridView1.SelectedCells
            Cell.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Counts checked probes of all types, including reference probes and probes that cannot be
    ''' adjusted. Buttons use it only to reject an empty selection.
    ''' </summary>
    Private Function SelectedProbeCount() As Integer
        Dim Selected As Integer
        For Each probe As AdjustProbeInfo In ProbeData
            If probe.Selected = True Then Selected += 1
        Next
        Return Selected
    End Function

    ''' <summary>
    ''' Two-point fit with coefficient B held fixed. It uses count = 100 × (1 + A·T + B·T²) ×
    ''' (Importance + Offset). It computes the raw counts of both nominal readings with the current
    ''' coefficients. It then solves the offset so that point 1 hits its reference, and A so that
    ''' point 2 hits its reference. Because each value depends on the other, the two solves
    ''' alternate nine times.
    ''' </summary>
    Public Function AdjustTemp2P(ByVal probe As AdjustProbeInfo, ByVal NewKoeff As DeviceTempCoefficients) As Boolean
        Try
            Dim Temp1Count As Single
            Dim Temp2Count As Single
            Dim NewTempA As Single
            Dim NewTempB As Single = NewKoeff.CoefficientB

            ' Returns False with NewKoeff unchanged when fewer than two points exist.
            ' btnTempAdjust then writes those unchanged coefficients back.
            If probe.TempPoints.AquireCount < 2 Then Return False

            ' The points are sorted so that point 1 is the lower reference, which is the one the
            ' offset is anchored to. Reference and nominal values are swapped together, so each
            ' pair stays matched.
            If probe.TempPoints.RefValue1 > probe.TempPoints.RefValue2 Then
                Dim tmp As Single = probe.TempPoints.RefValue1
                probe.TempPoints.RefValue1 = probe.TempPoints.RefValue2
                probe.TempPoints.RefValue2 = tmp
                tmp = probe.TempPoints.NominalValue1
                probe.TempPoints.NominalValue1 = probe.TempPoints.NominalValue2
                probe.TempPoints.NominalValue2 = tmp
            End If

            Temp1Count = CalcCount(probe.TempPoints.NominalValue1, NewKoeff)
            Temp2Count = CalcCount(probe.TempPoints.NominalValue2, NewKoeff)

            NewKoeff.Offset = 0
            For index As Integer = 0 To 8
                NewKoeff.Offset = CalcOffset(probe.TempPoints.RefValue1, Temp1Count, NewKoeff)
                Dim SensorCount As Single = Temp2Count / (NewKoeff.Importance + NewKoeff.Offset)
                Dim RefTemp As Single = probe.TempPoints.RefValue2
                ' This rearranges S = 100 × (1 + A·T2 + B·T2²) for A, where S is point 2's count
                ' divided by (Importance + Offset). Example with B = 0, T2 = 50 and S = 120: A =
                ' (120 − 100) / 5000 = 0.004.
                NewTempA = ((SensorCount - 100 - 100 * NewTempB * RefTemp ^ 2) / (100 * RefTemp))
                NewKoeff.CoefficientA = NewTempA
            Next

            Return True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Solves count = 100 × (1 + A·T + B·T²) × (Importance + Offset) for the offset. Example: A =
    ''' 0.004, B = 0, Importance = 1, T = 24 and Count = 110 give 110 / 109.6 − 1 ≈ 0.00365. Count
    ''' is an Integer parameter, so Single counts from callers are rounded on the way in.
    ''' </summary>
    Private Function CalcOffset(ByVal Temp As Single, ByVal Count As Integer, ByVal koeff As DeviceTempCoefficients) As Single
        Try
            Dim Coeff_A As Single = koeff.CoefficientA
            Dim Coeff_B As Single = koeff.CoefficientB
            Dim Offset2P As Single = 100 * (1 + Coeff_A * Temp + Coeff_B * Temp * Temp)
            CalcOffset = (Count / Offset2P) - koeff.Importance
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Forward model giving the raw count for a temperature with the current coefficients. Example:
    ''' A = 0.004, B = 0, Importance = 1, Offset = 0 and T = 25 give 100 × 1.1 × 1 = 110. CInt
    ''' rounds halves to the nearest even integer.
    ''' </summary>
    Private Function CalcCount(ByVal Temp As Single, ByVal koeff As DeviceTempCoefficients) As Integer
        Try
            Dim Koeff_A As Single = koeff.CoefficientA
            Dim Koeff_B As Single = koeff.CoefficientB
            Dim Koeff_Imp As Single = 100 * (1 + Koeff_A * Temp + Koeff_B * Temp * Temp)
            Return CInt(Koeff_Imp * (koeff.Importance + koeff.Offset))
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function


    ''' <summary>
    ''' The Static flag lives per control instance. The first call on each instance shows the tip
    ''' for 10 ms, then every call shows it for 3 s.
    ''' </summary>
    Private Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        Static Shown As Boolean = False
        Try
            If Not Shown Then
                ToolTip1.Show(Text, Position, 10)
                Shown = True
            End If
            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts an optional minus sign, digits, and an optional fraction after "." or ",": "12",
    ''' "-3,5" and "0.25" pass, while "1.", ".5", "1e3" and text carrying a unit do not. A Nothing
    ''' argument throws, which is logged, and False is returned.
    ''' </summary>
    Private Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            Return System.Text.RegularExpressions.Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Compares by reference, so only the exact ProbeData entry at the reference index matches. An
    ''' index that is negative or past the list end means no probe is the reference.
    ''' </summary>
    Private Function IsHumiRef(ByVal probe As AdjustProbeInfo) As Boolean
        If HumiReferenceProbe < 0 Then Return False
        If HumiReferenceProbe >= ProbeData.Count Then Return False
        If ProbeData(HumiReferenceProbe) Is probe Then Return True Else Return False
    End Function

    Private Function IsTempRef(ByVal probe As AdjustProbeInfo) As Boolean
        If TempReferenceProbe < 0 Then Return False
        If TempReferenceProbe >= ProbeData.Count Then Return False
        If ProbeData(TempReferenceProbe) Is probe Then Return True Else Return False
    End Function


    ''' <summary>
    ''' Derives the humidity reference from a dew-point or frost-point value and its temperature,
    ''' and runs on every keystroke in either box. Any missing, non-numeric or out-of-range input
    ''' throws ApplicationException, which clears txbHumiRef. The reference then fails validation
    ''' until both inputs are valid.
    ''' </summary>
    Private Sub CalcDpRef()
        Try
            If txbDpRef.Text = "" Then Throw New ApplicationException()
            If txbDpTempRef.Text = "" Then Throw New ApplicationException()
            If CheckFloat(txbDpRef.Text) = False Then Throw New ApplicationException()
            If CheckFloat(txbDpTempRef.Text) = False Then Throw New ApplicationException()
            ' The −40 to 100 range is checked on the typed numbers before any °F conversion, so in
            ' °F mode it limits °F values.
            If RoVal(txbDpRef.Text) < -40.0 Or RoVal(txbDpRef.Text) > 100.0 Then Throw New ApplicationException()
            If RoVal(txbDpTempRef.Text) < -40.0 Or RoVal(txbDpTempRef.Text) > 100.0 Then Throw New ApplicationException()

            Dim DpRef As Single = RoVal(txbDpRef.Text)
            Dim DpTempRef As Single = RoVal(txbDpTempRef.Text)

            ' The conversion functions take °C. In °F mode, a typed 50 becomes (50 − 32) / 1.8 =
            ' 10.
            If IsFarenheit = True Then
                DpRef = (DpRef - 32) / 1.8
            End If

            If IsFarenheit = True Then
                DpTempRef = (DpTempRef - 32) / 1.8
            End If

            If cbHumiMode.SelectedIndex = 2 Then
                txbHumiRef.Text = Format(frmAdjust2.DpToHumi(DpTempRef, DpRef), "0.00")
            End If
            If cbHumiMode.SelectedIndex = 3 Then
                txbHumiRef.Text = Format(frmAdjust2.FpToHumi(DpTempRef, DpRef), "0.00")
            End If

        Catch ex As ApplicationException
            txbHumiRef.Text = ""
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Parses and validates the temperature reference. refValue is set before any check, in °C. The
    ''' function returns True only when all checks pass, and each failure shows its own tooltip and
    ''' returns False. The range check applies to the °C value: 210 °F becomes about 98.9 °C and
    ''' passes, while 400 °F does not.
    ''' </summary>
    Private Function CheckTempRefValue(ByRef refValue As Single) As Boolean
        Try
            refValue = RoVal(txbTempRef.Text)
            If IsFarenheit = True Then
                refValue = (refValue - 32) / 1.8
            End If
            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Function
            ElseIf txbTempRef.Text = "" Then
                ShowToolTip(LNG("$145Hier Referenzwert eingeben"), txbTempRef)
                Exit Function
            ElseIf cbTempMode.SelectedIndex = 0 And CheckFloat(txbTempRef.Text) = False Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbTempRef)
                Exit Function
            ElseIf txbTempRef.Text = "---" Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbTempRef)
                Exit Function
            ElseIf refValue < -50 Or refValue > 200 Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbTempRef)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Parses and validates the humidity reference, in the box's own unit. Returns True only when
    ''' every check passes. The 0–100 range check happens after the format checks.
    ''' </summary>
    Private Function CheckHumiRefValue(ByRef refValue As Single) As Boolean
        Try
            refValue = RoVal(txbHumiRef.Text)

            If SelectedProbeCount() = 0 Then
                ShowToolTip(LNG("$120Keine Fühler selektiert"), lblStatusInfo)
                Exit Function
            ElseIf txbHumiRef.Text = "" Then
                ShowToolTip(LNG("$145Hier Referenzwert eingeben"), txbHumiRef)
                Exit Function
            ElseIf cbHumiMode.SelectedIndex <= 3 And CheckFloat(txbHumiRef.Text) = False Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbHumiRef)
                Exit Function
            ElseIf txbHumiRef.Text = "---" Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbHumiRef)
                Exit Function
            ElseIf refValue < 0 Or refValue > 100 Then
                ShowToolTip(LNG("$146Referenzwert ungültig"), txbHumiRef)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' TextConst is "$NNNtext". NNN selects key "000NNN" in the [uctrlGroupAdjust] section.
    ''' Example: "$120..." looks up "000120". If the key is missing or NNN is 0, the text minus "$"
    ''' and NNN is returned. Strings shorter than four characters end in "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            ' Characters 2–4 of TextConst select the key. A string shorter than four characters
            ' throws and is handled by the Catch below.
            Dim LngNumber As Integer = Val(TextConst.Substring(1, 3))
            Dim retStr As String
            If LngNumber > 0 Then
                retStr = Var.INI.ReadLanguageFile("[uctrlGroupAdjust]", Format(LngNumber, "000000"))
            End If
            If retStr = "" Then
                retStr = TextConst.Remove(0, 4)
            End If
            Return retStr
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Walks the whole control tree depth-first. Any control whose Tag is a positive number gets
    ''' its text from the language file: Tag "12" looks up key "000012". A missing or empty
    ''' translation keeps the designer text.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim Sprache As String

            If Val(Contr.Tag) > 0 Then
                'Sprachdateien auslesen
                Sprache = Var.INI.ReadLanguageFile("[uctrlGroupAdjust]", Format(Val(Contr.Tag), "000000"))
                'TXT in Sprache übersetzen
                If Sprache > "" Then Contr.Text = Sprache
            End If

            'Alle Controls durchsuchen
            If Contr.Controls.Count > 0 Then
                For Each MyControl As Windows.Forms.Control In Contr.Controls
                    InitLanguage(MyControl)
                Next
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the display units and the first combo items, then the column headers, then translates
    ''' every tagged control. Only the manual-reference entry of each combo box is added here; the
    ''' other entries are built when the list opens. This method can only switch IsFarenheit to
    ''' True, never back.
    ''' </summary>
    Private Sub ApplyLanguageSettings()
        If IniFile.StrHW4Set.bUnitTemperature = 1 Then IsFarenheit = True
        m_HumiUnit = "%" & IniFile.StrHW4Set.sUnitH
        lblUnitHumiRef.Text = HumiUnit
        cbHumiMode.Items.Add(LNG("$102Referenz") & " [" & HumiUnit & "]")
        If IsFarenheit = False Then
            cbTempMode.Items.Add(LNG("$108Referenz in °C"))
        Else
            cbTempMode.Items.Add(LNG("$109Referenz in °F"))
            lblUnitDpRef.Text = "°F"
            lblUnitDpTempRef.Text = "°F"
            lblUnitTempRef.Text = "°F"
        End If
        ' Selecting index 0 runs the SelectedIndexChanged handlers, which set up the manual-entry
        ' layout before InitGroupAdjust applies the saved indices.
        cbHumiMode.SelectedIndex = 0
        cbTempMode.SelectedIndex = 0

        'Language COL
        SelectedColumn.HeaderText = LNG("$001Sel")
        DescriptionColumn.HeaderText = LNG("$002Desc")
        SerialnumberColumn.HeaderText = LNG("$003Serial")
        HumiColumn.HeaderText = LNG("$004Humi")
        TempColumn.HeaderText = LNG("$005Temp")
        InfoColumn.HeaderText = LNG("$006Info")
        InitLanguage(Me)
    End Sub

    Private Sub txbDpRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbDpRef.TextChanged
        ' Every edit recomputes the derived humidity reference, so txbHumiRef always follows the
        ' dew-point inputs.
        CalcDpRef()
    End Sub

    Private Sub txbDpTempRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbDpTempRef.TextChanged
        CalcDpRef()
    End Sub

    Private Sub btnHumiInfoHC1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiInfoHC1.Click
        ReadHC1Info(AdjustParameter.Humi)
    End Sub

    ''' <summary>
    ''' One-point HC1 humidity adjustment. Combo index 2 tags the reference as a dew point. Every
    ''' other mode, including frost point, sends it as humidity.
    ''' </summary>
    Private Sub btnHumiAdj1P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiAdj1P.Click
        Dim RefValue As Single
        If CheckHumiRefValue(RefValue) = False Then Exit Sub
        Dim Temp As New HygroLogBase.tsAdjust
        Temp.Mode = HygroLogBase.eAdjustMode.P1
        Temp.UnitSelect = HygroLogBase.eAdjustUnit.Humi
        If cbHumiMode.SelectedIndex = 2 Then Temp.UnitSelect = HygroLogBase.eAdjustUnit.DPT
        Temp.RefValue = RefValue
        AdjustHC1(Temp)
    End Sub

    ''' <summary>
    ''' Multi-point HC1 humidity adjustment. Apart from the mode, it builds the same request as the
    ''' one-point button.
    ''' </summary>
    Private Sub btnHumiAdjMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHumiAdjMP.Click
        Dim RefValue As Single
        If CheckHumiRefValue(RefValue) = False Then Exit Sub

        Dim Temp As New HygroLogBase.tsAdjust
        Temp.Mode = HygroLogBase.eAdjustMode.P2
        Temp.UnitSelect = HygroLogBase.eAdjustUnit.Humi
        If cbHumiMode.SelectedIndex = 2 Then Temp.UnitSelect = HygroLogBase.eAdjustUnit.DPT
        Temp.RefValue = RefValue
        AdjustHC1(Temp)
    End Sub

    Private Sub btnTempInfoHC1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempInfoHC1.Click
        ReadHC1Info(AdjustParameter.Temp)
    End Sub

    ''' <summary>
    ''' One-point HC1 temperature adjustment. The reference is passed in °C after CheckTempRefValue
    ''' has converted it.
    ''' </summary>
    Private Sub btnTempAdj1P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempAdj1P.Click
        Dim RefValue As Single
        If CheckTempRefValue(RefValue) = False Then Exit Sub
        Dim Temp As New HygroLogBase.tsAdjust
        Temp.Mode = HygroLogBase.eAdjustMode.P1
        Temp.UnitSelect = HygroLogBase.eAdjustUnit.Temp
        Temp.RefValue = RefValue
        AdjustHC1(Temp)
    End Sub

    ''' <summary>
    ''' Multi-point HC1 temperature adjustment. Apart from the mode, it builds the same request as
    ''' the one-point temperature button.
    ''' </summary>
    Private Sub btnTempAdjMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempAdjMP.Click
        Dim RefValue As Single
        If CheckTempRefValue(RefValue) = False Then Exit Sub
        Dim Temp As New HygroLogBase.tsAdjust
        Temp.Mode = HygroLogBase.eAdjustMode.P2
        Temp.UnitSelect = HygroLogBase.eAdjustUnit.Temp
        Temp.RefValue = RefValue
        AdjustHC1(Temp)
    End Sub
End Class
