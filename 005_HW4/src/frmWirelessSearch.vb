' Finds network and USB interfaces, searches wireless devices through them, shows a device's live
' signal strength and can write dongle firmware. Slow work (interface search, device search,
' network edits) runs on a worker thread while the UI thread disables the form and loops on
' Application.DoEvents, advancing a wrapping progress bar every 100 ms until the thread ends.
' _LanInterfaces is the shared list behind everything: its order matches the rows of lvInterfaces
' and the entries of lbInterfaces, and LanInterfaceAdresses turns it into the text passed to
' DalreFen and DalreFenFG2 before a device search. The signal tab pairs a ReadRssiLoop thread with
' a one-second timer that reads a copy of the collected data. A caller reads SelectedItems and
' LanInterfaceAdresses after the dialog closes with OK.
Imports System.IO
Imports IxlaVia
Imports HW4
Imports JaldaTro
Imports JaldaTro.Discovery
Imports JaldaTro.Model
Imports System.Threading
Imports System.Net

Public Class frmWirelessSearch

    ''' <summary>
    ''' Interfaces in display order; row indexes of lvInterfaces are used directly as indexes into
    ''' this list, so every change must be followed by ShowInterfaces to keep the two aligned.
    ''' </summary>
    Private _LanInterfaces As List(Of DalreFen.InterfaceInfo)
    ''' <summary>
    ''' Thread running the ReadRssiLoop of whichever interface is selected on the signal tab; it is
    ''' joined before a new one starts.
    ''' </summary>
    Private _Rssithread As Thread
    ''' <summary>
    ''' Serial number to signal value, filled by SearchDevices on the worker thread and read by
    ''' Search only after that thread has ended.
    ''' </summary>
    Private _FoundDevices As SortedDictionary(Of UInt32, Integer)
    ''' <summary>
    ''' Serial number to device info for interfaces flagged FlexGate2, filled and read the same way
    ''' as _FoundDevices.
    ''' </summary>
    Private _FoundDevicesFG2 As SortedDictionary(Of UInt32, DalreFenFG2.DeviceInfo)

    ''' <summary>
    ''' The checked entries are WirelessItem objects added by Search; the caller reads them after
    ''' OK.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As CheckedListBox.CheckedItemCollection
        Get
            Return CheckedListBox1.CheckedItems
        End Get
    End Property

    ''' <summary>
    ''' Text form of _LanInterfaces, one "NetName-Selected-FlexGate2" entry per interface with 1/0
    ''' flags, joined by commas. For example, a selected plain interface named "Box" gives
    ''' "Box-1-0".
    ''' </summary>
    Public Property LanInterfaceAdresses() As String
        Get
            Dim result As String = ""
            For Each iface As DalreFen.InterfaceInfo In _LanInterfaces
                result &= String.Format("{0}-{1}-{2},", iface.NetName, IIf(iface.Selected, "1", "0"), IIf(iface.FlexGate2, "1", "0"))
            Next
            ' Removes the comma left after the last entry; an empty list gives an empty string.
            result = result.TrimEnd(","c)
            Return result
        End Get
        Set(ByVal Value As String)
            ' The setter appends to the current list and does not clear it first. It splits on
            ' line feed, carriage return, comma and semicolon, so entries from a multi-line or
            ' semicolon-separated value are all read.
            If Value > "" Then
                Dim Separators() As Char = {ControlChars.Lf, ControlChars.Cr, ","c, ";"c}
                Dim ParameterList() As String = Value.Split(Separators)
                For Each AddressParam As String In ParameterList
                    ' Pieces of six characters or fewer, including the empty strings left by a
                    ' CR+LF pair, are skipped; each remaining piece is parsed by the InterfaceInfo
                    ' string constructor.
                    If AddressParam > "" AndAlso AddressParam.Length > 6 Then
                        _LanInterfaces.Add(New DalreFen.InterfaceInfo(AddressParam))
                    End If
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' One device entry in CheckedListBox1 or lbDevices; the list boxes show its ToString text.
    ''' </summary>
    Public Class WirelessItem

        Public Property Name() As String
        Public Property Serial() As UInt32
        Public Property Rssi() As Integer
        Public Property FlexGate2() As Boolean

        Public Sub New(ByVal name As String, ByVal serial As UInt32)
            Me.Name = name
            Me.Serial = serial
        End Sub

        Public Sub New(ByVal name As String, ByVal serial As UInt32, ByVal rssi As Integer)
            Me.Name = name
            Me.Serial = serial
            Me.Rssi = rssi
        End Sub

        ''' <summary>
        ''' Builds "serial - name - Rssi=percent", leaving out the name when empty and the signal
        ''' when not above zero.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim result As String = Format(Serial)
            If Name > "" Then
                result &= " - " & Name
            End If
            If Rssi > 0 Then
                ' Rssi is treated as a 0 to 255 value; the "0%" format multiplies by 100, so 204
                ' gives 204 / 255 = 0.8, shown as "80%".
                result &= " - Rssi=" & Format(Rssi / 255, "0%")
            End If
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Carries the list index and the pre-edit address to DoEditInterface, which takes a single
    ''' thread parameter.
    ''' </summary>
    Private Class IndexIpAddress
        Public Property Index() As Integer
        Public Property IpAddress() As IPAddress

        Public Sub New(ByVal idx As Integer, ByVal address As IPAddress)
            Me.Index = idx
            Me.IpAddress = address
        End Sub
    End Class

    Public Sub New()
        InitializeComponent()
        ' Created here, before any caller can assign LanInterfaceAdresses, because the setter adds
        ' to this list.
        _LanInterfaces = New List(Of DalreFen.InterfaceInfo)
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmWirelessSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Edit and firmware update stay off until an interface search has run or a suitable row is
        ' selected.
        btnEditInterface.Enabled = False
        btnFirmwareUpdate.Enabled = False
        lvInterfaces.Columns(0).Text = LNG("$014") 'Status
        lvInterfaces.Columns(1).Text = LNG("$015") 'IP Address
        lvInterfaces.Columns(2).Text = LNG("$036") 'Version
        Panel1.Visible = False
        ' Runs after the column texts are set, so controls whose Tag holds a language key get
        ' their text from the language file.
        InitLanguage(Me)
    End Sub

    Private Sub frmWirelessSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Runs on Shown rather than Load, so the list is filled from whatever LanInterfaceAdresses
        ' assigned before the dialog opened.
        ShowInterfaces()
        If (_LanInterfaces.Count = 0) Then
            ' With no known interfaces, the dialog opens on the second tab instead of the device
            ' list.
            TabControl1.SelectedIndex = 1
        End If
    End Sub

    Private Sub frmWirelessSearch_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the timer before stopping both readers, so no tick reads signal data while the
        ' readers shut down.
        Timer1.Stop()
        DalreFen.StopReadRssi()
        DalreFenFG2.StopReadRssi()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Tab 2 is the signal-strength page. Entering it rebuilds the interface list; leaving
            ' it stops the polling timer and the DalreFen reader.
            If (TabControl1.SelectedIndex = 2) Then
                InitRssiTest()
                Timer1.Interval = 1000
                Timer1.Start()
            Else
                Timer1.Stop()
                DalreFen.StopReadRssi()
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim sTmp As String
            ' Only controls whose Tag has a positive numeric value are translated; Tag "12" reads
            ' key "000012" and an empty result keeps the designer text.
            If Val(Contr.Tag) > 0 Then
                sTmp = Var.INI.ReadLanguageFile("[form.frmWirelessSearch]", Format(Val(Contr.Tag), "000000"))
                If sTmp > "" Then Contr.Text = sTmp
            End If
            ' Recurses into child controls so panels, tabs and group boxes are translated down to
            ' their leaves.
            If (Contr.Controls.Count > 0) Then
                For Each ChildControl As Control In Contr.Controls
                    InitLanguage(ChildControl)
                Next
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' TextConst is "$", a three-digit key and an optional fallback, e.g. "$037Falsche Datei" reads
    ''' key "000037" and falls back to "Falsche Datei". A string shorter than four characters makes
    ''' Substring raise, and "???" is returned.
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Dim i As Integer
        Dim sTmp As String = Nothing
        Try
            ' Reads the three characters after "$"; a key of 0 skips the file lookup and goes
            ' straight to the fallback text.
            i = CInt(Val(TextConst.Substring(1, 3)))
            If i > 0 Then sTmp = Var.INI.ReadLanguageFile("[form.frmWirelessSearch]", Format(i, "000000"))
            ' Remove(0, 4) drops "$" and the three digits, so "$020ok" falls back to "ok".
            If sTmp = "" Then sTmp = TextConst.Remove(0, 4)
            Return sTmp
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Runs on a worker thread started by Search. Monitoring is aborted and searching flagged
    ''' first, and both libraries are given the current interface text before each searches.
    ''' </summary>
    Private Sub SearchDevices()
        DalreFen.AbortMonitoring()
        DalreFenFG2.SetSearching(True)
        DalreFen.InitInterface(LanInterfaceAdresses)
        DalreFenFG2.InitInterfaces(LanInterfaceAdresses)
        _FoundDevices = DalreFen.SearchDevices()
        _FoundDevicesFG2 = DalreFenFG2.SearchDevices()
        ' When neither library finds a device, both search once more after two seconds; the second
        ' result is kept even if it is empty too.
        If _FoundDevices.Count = 0 And _FoundDevicesFG2.Count = 0 Then
            Thread.Sleep(2000)
            _FoundDevices = DalreFen.SearchDevices()
            _FoundDevicesFG2 = DalreFenFG2.SearchDevices()
        End If
        ' Always reached unless a search call throws, since this method has no handler of its own.
        DalreFenFG2.SetSearching(False)
    End Sub

    Private Sub Search()
        Try
            lblSearch.Visible = False
            ' The list is emptied before the search, so a failed search leaves it empty rather
            ' than showing old results.
            CheckedListBox1.Items.Clear()
            CheckedListBox1.Refresh()
            ' The form is disabled because DoEvents below keeps handling messages; without it the
            ' user could start another search while one runs.
            Me.Enabled = False
            Dim SearchThread As New Thread(AddressOf SearchDevices)
            SearchThread.Start()
            lblProgressStatus.Text = LNG("$008SucheGeräte")
            Panel1.Visible = True
            ProgressBar2.Value = 0
            ProgressBar2.Maximum = 100
            ' Polls every 100 ms; with Maximum 100 the bar fills in about ten seconds and starts
            ' again at zero until the thread ends.
            While SearchThread.IsAlive
                Application.DoEvents()
                If ProgressBar2.Value = ProgressBar2.Maximum Then
                    ProgressBar2.Value = 0
                End If
                ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                Thread.Sleep(100)
            End While
            Panel1.Visible = False
            CheckedListBox1.BeginUpdate()
            For Each kvp As KeyValuePair(Of UInt32, Integer) In _FoundDevices
                Dim deviceName As String = DalreFen.DeviceInfo.GetDeviceName(kvp.Key)
                ' Index 0 of StrMyUnitDB is skipped. A configured unit name with the same serial
                ' replaces the name from DalreFen; with several matches the last one wins.
                For UnitNo As Integer = 1 To StrMyUnitDB.Length - 1
                    If CLng(Val(StrMyUnitDB(UnitNo).MySerieNummer)) = kvp.Key Then
                        If IniFile.StrUnit(UnitNo).sUnitsName > "" Then
                            deviceName = IniFile.StrUnit(UnitNo).sUnitsName
                        End If
                    End If
                Next
                Dim item = New WirelessItem(deviceName, kvp.Key, kvp.Value)
                CheckedListBox1.Items.Add(item, False)
            Next
            For Each kvp As KeyValuePair(Of UInt32, DalreFenFG2.DeviceInfo) In _FoundDevicesFG2
                ' A signal of Int32.MaxValue or above becomes 0, and WirelessItem.ToString then
                ' leaves the signal out.
                Dim item = New WirelessItem(kvp.Value.DeviceName, kvp.Key, CInt(IIf(kvp.Value.Signal < Int32.MaxValue, kvp.Value.Signal, 0)))
                ' The flag lets callers that read SelectedItems tell which library found the
                ' device.
                item.FlexGate2 = True
                CheckedListBox1.Items.Add(item, False)
            Next
            CheckedListBox1.EndUpdate()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Runs even after an error, so the form is never left disabled.
            Me.Enabled = True
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        Try
            ' Search already logs its own errors; this handler catches anything thrown before or
            ' after that.
            Search()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llSelectAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llSelectAll.LinkClicked
        Try
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, True)
            Next
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llUnselectAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llUnselectAll.LinkClicked
        Try
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread started by btnSearchInterface_Click. It builds a new interface list,
    ''' keeps unrediscovered manual entries, checks each entry's status and then replaces
    ''' _LanInterfaces as a whole.
    ''' </summary>
    Private Sub SearchInterface()
        Dim FoundInterfaces As New List(Of DalreFen.InterfaceInfo)
        ' An error of the search (e.g. no dongle server to start) is logged; on this thread it would end HW4.
        Try
        DalreFen.AbortMonitoring()
        DalreFenFG2.SetSearching(True)
        ' At most one USB dongle entry is added, and only for the dongle type that was detected;
        ' its service or server is started before detection.
        Dim dongleType As DalreFenFG2.DongleDetectResult = DalreFenFG2.DetectUsbDongleType()
        If dongleType = DalreFenFG2.DongleDetectResult.FlexGate1Dongle Then
            DalreFen.StartGPWinService()
            If DalreFen.DetectUsbDongle() Then
                Dim bootVersion As String = DalreFen.dongleDbootVersion
                Dim DongleVersion As String = "?"
                ' Cuts the boot version from the first "V" to the first following space, so "Boot
                ' V1.2 build" gives "V1.2". Without a "V" the version shown stays "?".
                If Not String.IsNullOrEmpty(bootVersion) AndAlso bootVersion.Contains("V") Then
                    bootVersion = bootVersion.Substring(bootVersion.IndexOf("V"))
                    If bootVersion.IndexOf(" ") >= 0 Then
                        bootVersion = bootVersion.Substring(0, bootVersion.IndexOf(" "))
                    End If
                    DongleVersion = bootVersion
                End If
                ' Inserted at index 0, so the USB dongle is always the first row when one is
                ' detected.
                FoundInterfaces.Insert(0, New DalreFen.InterfaceInfo("127.0.0.1", DongleVersion))
            End If
        ElseIf dongleType = DalreFenFG2.DongleDetectResult.FlexGate2Dongle Then
            DalreFenFG2.StartNetDongleServer()
            If DalreFenFG2.DetectUsbDongle() Then
                Dim di As InterfaceEntry = DalreFenFG2.NetDongleInfo
                ' The "0.0" format shows one decimal place, so a version of 2 is shown as "V2.0".
                Dim diNew As New DalreFen.InterfaceInfo("127.0.0.1", String.Format("V{0:0.0}", di.Version))
                diNew.FlexGate2 = True
                FoundInterfaces.Insert(0, diNew)
            End If
        End If
        ' Both network searches are added after the dongle, so duplicates between the two
        ' libraries are kept as separate entries.
        Dim foundList As List(Of DalreFen.InterfaceInfo) = DalreFen.SearchInterfaces(2)
        FoundInterfaces.AddRange(foundList)
        Dim foundListFG2 As List(Of DalreFen.InterfaceInfo) = DalreFenFG2.SearchInterfaces()
        FoundInterfaces.AddRange(foundListFG2)
        ' Keep manually added interfaces that were not found again
        For Each ifaceFromList As DalreFen.InterfaceInfo In _LanInterfaces
            Dim found As Boolean = False
            For Each iface As DalreFen.InterfaceInfo In FoundInterfaces
                ' Interfaces are matched by address text; an entry already in the list is kept
                ' only when no newly found interface has the same address.
                If ifaceFromList.IpAdress.ToString = iface.IpAdress.ToString Then
                    found = True
                End If
            Next
            If Not found Then
                FoundInterfaces.Add(ifaceFromList)
            End If
        Next
        ' The list is replaced only after all searches finish, so ShowInterfaces run on the UI
        ' thread never sees a half-built list.
        _LanInterfaces = FoundInterfaces
        For Each iface As DalreFen.InterfaceInfo In _LanInterfaces
            If iface.FlexGate2 Then
                ' Interfaces flagged FlexGate2 are checked by connecting to them; others by ping
                ' or the dongle echo test. Each check can take seconds, which is why this runs on
                ' the worker thread.
                iface.Status = If(CheckFG2Interface(iface.IpAdress.ToString), LNG("$020ok"), LNG("$022unbekannt"))
            Else
                iface.Status = CheckInterface(iface.IpAdress.ToString)
            End If
        Next
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Clears the searching flag even when a search step throws.
            DalreFenFG2.SetSearching(False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvInterfaces in list order, so row index equals list index. Setting Checked raises
    ''' ItemChecked, which writes the same value back into Selected.
    ''' </summary>
    Private Sub ShowInterfaces()
        lvInterfaces.Items.Clear()
        lvInterfaces.Refresh()
        For Each iface As DalreFen.InterfaceInfo In _LanInterfaces
            Dim item As New ListViewItem
            item.Text = iface.Status
            item.Checked = iface.Selected
            ' The loopback address stands for the USB dongle and is shown as "[USB Dongle]"
            ' instead of an address.
            If (iface.NetName.ToString() = "127.0.0.1") Then
                item.SubItems.Add("[USB Dongle]")
            Else
                item.SubItems.Add(iface.NetName)
            End If
            item.SubItems.Add(iface.FirmwareVersion)
            lvInterfaces.Items.Add(item)
            lvInterfaces.Refresh()
        Next
    End Sub

    Private Function CheckInterface(ByVal address As String) As String
        Dim ping As New Net.NetworkInformation.Ping
        ' The loopback entry is the dongle, which cannot be pinged, so monitoring is aborted and
        ' the dongle echo test decides the status.
        If address = "127.0.0.1" Then
            DalreFen.AbortMonitoring()
            If DalreFen.DongleEchoTest() Then
                Return LNG("$020ok")
            Else
                Return LNG("$022unbekannt")
            End If
        Else
            Dim reply As System.Net.NetworkInformation.PingReply
            ' Pings with a one-second timeout and tries once more after one second, so an
            ' unreachable host costs about three seconds before it is shown as unknown.
            reply = ping.Send(address, 1000)
            If reply.Status <> Net.NetworkInformation.IPStatus.Success Then
                Thread.Sleep(1000)
                reply = ping.Send(address, 1000)
            End If
            ' The result is the localized text itself; btnAddInterface_Click compares it with
            ' LNG("$020ok"), so both must come from the same key.
            If reply.Status = Net.NetworkInformation.IPStatus.Success Then
                Return LNG("$020ok")
            Else
                Return LNG("$022unbekannt")
            End If
        End If
    End Function

    ''' <summary>
    ''' True only when a connection on the default port succeeds and ReadInterfaceInfos returns an
    ''' object; the connection is closed before returning.
    ''' </summary>
    Private Function CheckFG2Interface(ByVal address As String) As Boolean
        Dim fg As New FG2(address, FG2.DEFAULT_PORT)
        If fg.Connect() Then
            Dim info As InterfaceEntry = fg.ReadInterfaceInfos()
            fg.Disconnect()
            Return info IsNot Nothing
        Else
            Return False
        End If
    End Function

    Private Sub btnSearchInterface_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchInterface.Click
        Try
            lvInterfaces.Items.Clear()
            lvInterfaces.Refresh()
            Me.Enabled = False
            btnFirmwareUpdate.Enabled = False
            Dim SearchThread As New Thread(AddressOf SearchInterface)
            SearchThread.Start()
            lblProgressStatus.Text = LNG("$041Suche Geräte")
            Panel1.Visible = True
            ProgressBar2.Value = 0
            ' Maximum 50 makes the bar wrap about every five seconds while SearchInterface runs.
            ProgressBar2.Maximum = 50
            While SearchThread.IsAlive
                Application.DoEvents()
                If ProgressBar2.Value = ProgressBar2.Maximum Then
                    ProgressBar2.Value = 0
                End If
                ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                Thread.Sleep(100)
            End While
            ' Called after the thread ends, because SearchInterface only fills the list and does
            ' not touch the controls.
            ShowInterfaces()
            Panel1.Visible = False
            ' Editing is enabled only after a search, since entries then carry the MAC and
            ' settings read from the network.
            btnEditInterface.Enabled = True
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub btnAddInterface_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddInterface.Click
        Try
            Dim frmAddIp As New frmEnterIP
            If frmAddIp.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim address As String = frmAddIp.GetIPAddress()
                Dim iface As New DalreFen.InterfaceInfo(address)
                ' The connection test is tried only when the address answered, so an unreachable
                ' address is added with FlexGate2 left False.
                iface.Status = CheckInterface(address)
                If iface.Status = LNG("$020ok") Then
                    Dim flexgate2 As Boolean = CheckFG2Interface(address)
                    iface.FlexGate2 = flexgate2
                End If
                _LanInterfaces.Add(iface)
                ShowInterfaces()
            End If
            frmAddIp.Dispose()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnRemoveInterface_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveInterface.Click
        Try
            If lvInterfaces.SelectedItems.Count = 1 Then
                ' The selected row index is used directly as the list index, which holds because
                ' ShowInterfaces builds rows in list order.
                _LanInterfaces.RemoveAt(lvInterfaces.SelectedIndices(0))
                ShowInterfaces()
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnEditInterface_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditInterface.Click
        Try
            If lvInterfaces.SelectedItems.Count = 1 Then
                Dim index As Integer = lvInterfaces.SelectedIndices(0)
                Dim iface As DalreFen.InterfaceInfo = _LanInterfaces(index)
                ' Ignore dongle
                If (iface.IpAdress.ToString() = "127.0.0.1") Then
                    Return
                End If
                ' An all-zero MAC is treated as no reachable host, so the settings dialog is not
                ' shown.
                If (iface.MAC = "00-00-00-00-00-00") Then ' Host doesn't exist or is not online
                    Return
                End If
                Dim frmEdit As New frmEditNetworkSettings(iface)
                If frmEdit.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If iface.FlexGate2 Then
                        Dim setSettings As New DiscoveryResult()
                        setSettings.Name = frmEdit.NetName
                        setSettings.DHCP = frmEdit.EnableDhcp
                        ' IPAddress.Parse throws on text that is not an address; the Catch below
                        ' logs it and Finally enables the form again.
                        setSettings.IP = IPAddress.Parse(frmEdit.IpAddress)
                        setSettings.Netmask = IPAddress.Parse(frmEdit.SubNetMask)
                        setSettings.Gateway = IPAddress.Parse(frmEdit.GateWay)
                        ' The helper returns a thread that is already running; the loop below
                        ' waits on it while keeping the UI responsive.
                        Dim thr As System.Threading.Thread = SetFG2LanInterface(iface, setSettings)
                        Me.Enabled = False
                        lblProgressStatus.Text = ""
                        Panel1.Visible = True
                        ProgressBar2.Value = 0
                        ProgressBar2.Maximum = 100
                        While thr.IsAlive
                            Application.DoEvents()
                            If ProgressBar2.Value = ProgressBar2.Maximum Then
                                ProgressBar2.Value = 0
                            End If
                            ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                            Threading.Thread.Sleep(100)
                        End While
                        ' ShowInterfaces runs on the UI thread after the worker has set the new
                        ' address and status.
                        ShowInterfaces()
                        Panel1.Visible = False
                        ShowInterfaces()
                    Else
                        ' The new settings are stored in the list before the worker runs, so
                        ' ProgramInterface receives them; the old address is passed along so it
                        ' can be restored on failure.
                        Dim oldIp As IPAddress = iface.IpAdress
                        iface.IpAdress = IPAddress.Parse(frmEdit.IpAddress)
                        iface.SubNetMask = IPAddress.Parse(frmEdit.SubNetMask)
                        iface.GateWay = IPAddress.Parse(frmEdit.GateWay)
                        iface.NetName = frmEdit.NetName
                        iface.DHCP = frmEdit.EnableDhcp
                        Me.Enabled = False
                        Dim thr As New Threading.Thread(AddressOf DoEditInterface)
                        Dim ip As New IndexIpAddress(index, oldIp)
                        ' Thread.Start takes one object, so the index and old address travel
                        ' together in an IndexIpAddress.
                        thr.Start(ip)
                        lblProgressStatus.Text = ""
                        Panel1.Visible = True
                        ProgressBar2.Value = 0
                        ProgressBar2.Maximum = 100
                        While thr.IsAlive
                            Application.DoEvents()
                            If ProgressBar2.Value = ProgressBar2.Maximum Then
                                ProgressBar2.Value = 0
                            End If
                            ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                            Threading.Thread.Sleep(100)
                        End While
                        ShowInterfaces()
                        Panel1.Visible = False
                        ShowInterfaces()
                    End If
                End If
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub DoEditInterface(ByVal parameter As IndexIpAddress)
        Try
            ' When ProgramInterface returns False, the stored address is set back to the pre-edit
            ' one. The status check below uses whichever address is stored.
            If Not DalreFen.ProgramInterface(_LanInterfaces(parameter.Index)) Then
                _LanInterfaces(parameter.Index).IpAdress = parameter.IpAddress
            End If
            ' Waits six seconds before checking the status, which otherwise runs right after
            ' ProgramInterface returns.
            Thread.Sleep(6000)
            _LanInterfaces(parameter.Index).Status = CheckInterface(_LanInterfaces(parameter.Index).IpAdress.ToString)
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a thread that sends the new settings and then searches for up to 45 seconds for an
    ''' interface with the same MAC, copying its settings back. Status is set to ok when found and
    ''' to unknown when the update fails or the time runs out.
    ''' </summary>
    Private Function SetFG2LanInterface(ByVal iface As DalreFen.InterfaceInfo, ByVal setSettings As DiscoveryResult) As Threading.Thread
        Dim thr As New Threading.Thread(Sub()
                                            DalreFenFG2.AbortMonitoring()
                                            If DalreFenFG2.UpdateProBoxNetSettings(iface.IpAdress, setSettings) Then
                                                Dim searchEnd As DateTime = DateTime.Now.AddSeconds(45)
                                                Do
                                                    Dim ifaces As List(Of DalreFen.InterfaceInfo) = DalreFenFG2.SearchInterfaces()
                                                    For Each ifaceTmp As DalreFen.InterfaceInfo In ifaces
                                                        ' Matching by MAC finds the device even after its
                                                        ' address has changed.
                                                        If ifaceTmp.MAC.Equals(iface.MAC) Then
                                                            iface.DHCP = ifaceTmp.DHCP
                                                            iface.IpAdress = ifaceTmp.IpAdress
                                                            iface.SubNetMask = ifaceTmp.SubNetMask
                                                            iface.GateWay = ifaceTmp.GateWay
                                                            iface.DNS = ifaceTmp.DNS
                                                            iface.Status = LNG("$020ok")
                                                            ' Return leaves the lambda, skipping the unknown
                                                            ' status set below.
                                                            Return
                                                        End If
                                                    Next
                                                Loop While DateTime.Now < searchEnd
                                            End If
                                            iface.Status = LNG("$022unbekannt")
                                        End Sub)
        thr.Start()
        Return thr
    End Function

    Private Sub ListView1_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvInterfaces.ItemChecked
        ' Keeps the Selected flag in step with the checkbox, which is what LanInterfaceAdresses
        ' reports.
        _LanInterfaces(e.Item.Index).Selected = e.Item.Checked
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvInterfaces.ItemSelectionChanged
        Dim updateEnabled As Boolean = False
        Dim removeEnabled As Boolean = False
        If (lvInterfaces.SelectedIndices.Count = 1) Then
            removeEnabled = True
            Dim iface As DalreFen.InterfaceInfo = _LanInterfaces(lvInterfaces.SelectedIndices(0))
            ' Firmware update is offered only for the USB dongle entry not flagged FlexGate2;
            ' every other single selection only enables Remove.
            If (iface.IpAdress.ToString() = "127.0.0.1") And Not iface.FlexGate2 Then
                updateEnabled = True
            End If
        End If
        btnFirmwareUpdate.Enabled = updateEnabled
        btnRemoveInterface.Enabled = removeEnabled
    End Sub

    ''' <summary>
    ''' Fills lbInterfaces from _LanInterfaces; choosing the first entry raises
    ''' lbInterfaces_SelectedIndexChanged, which starts reading signal data.
    ''' </summary>
    Private Sub InitRssiTest()
        lbInterfaces.Items.Clear()
        For Each iface As DalreFen.InterfaceInfo In _LanInterfaces
            If (iface.IpAdress.ToString() = "127.0.0.1") Then
                lbInterfaces.Items.Add("[USB Dongle]")
            Else
                lbInterfaces.Items.Add(iface.IpAdress.ToString())
            End If
        Next
        If lbInterfaces.Items.Count > 0 Then
            lbInterfaces.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Maps the shown text back to an interface: a label starting with "[" means the dongle at the
    ''' loopback address, other text is compared with each address. The first match is returned; no
    ''' selection or no match gives Nothing.
    ''' </summary>
    Private Function GetSelectedInterface() As DalreFen.InterfaceInfo
        If (lbInterfaces.SelectedItems.Count = 1) Then
            Dim SelectedInterface As String = lbInterfaces.SelectedItems(0).ToString()
            If (SelectedInterface.StartsWith("[")) Then
                SelectedInterface = "127.0.0.1"
            End If
            For Each iface As DalreFen.InterfaceInfo In _LanInterfaces
                If (iface.IpAdress.ToString() = SelectedInterface) Then
                    Return iface
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds lbDevices from a signal snapshot and selects again the device whose serial was
    ''' selected before, so a refresh does not lose the choice.
    ''' </summary>
    Private Sub UpdateDeviceList(ByVal rssiData As KeyValuePair(Of System.UInt32, System.Int32)())
        Try
            Dim selectedItem As WirelessItem = CType(lbDevices.SelectedItem, WirelessItem)
            lbDevices.BeginUpdate()
            lbDevices.Items.Clear()
            For Each kvp As KeyValuePair(Of UInt32, Integer) In rssiData
                Dim item = New WirelessItem("", kvp.Key)
                ' Names come from the configured unit data, skipping index 0; with several matches
                ' the last nonempty name wins, and a device without a match has an empty name.
                For UnitNo As Integer = 1 To StrMyUnitDB.Length - 1
                    If CUInt(Val(StrMyUnitDB(UnitNo).MySerieNummer)) = kvp.Key Then
                        If StrMyUnitDB(UnitNo).MyData.InstrumentName > "" Then
                            item.Name = StrMyUnitDB(UnitNo).MyData.InstrumentName
                        End If
                    End If
                Next
                lbDevices.Items.Add(item)
                If (selectedItem IsNot Nothing) Then
                    If (item.Serial = selectedItem.Serial) Then
                        lbDevices.SelectedIndex = lbDevices.Items.Count - 1
                    End If
                End If
            Next
            lbDevices.EndUpdate()
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on each timer tick. It copies the signal data of the selected interface, rebuilds the
    ''' device list only when the device count changes, then shows the selected device's value as a
    ''' percentage and a color.
    ''' </summary>
    Private Sub UpdateRssi()
        Try
            Dim currentIface As DalreFen.InterfaceInfo = GetSelectedInterface()
            If (currentIface Is Nothing) Then
                Return
            End If
            Dim rssiData As KeyValuePair(Of UInt32, Integer)()
            If (currentIface.FlexGate2) Then
                ' The FlexGate2 data is copied while locked on the collection itself, so the UI
                ' thread works on a stable array while the reader thread goes on writing.
                SyncLock DalreFenFG2.RssiData
                    rssiData = New KeyValuePair(Of UInt32, Integer)(DalreFenFG2.RssiData.Count - 1) {}
                    DalreFenFG2.RssiData.CopyTo(rssiData, 0)
                End SyncLock
            Else
                Dim rssiDict As SortedDictionary(Of UInt32, Integer) = DalreFen.RssiData
                ' DalreFen.RssiData can be Nothing before its reader has produced data; the tick
                ' then does nothing.
                If (rssiDict Is Nothing) Then
                    Return
                End If
                rssiData = New KeyValuePair(Of UInt32, Integer)(rssiDict.Count - 1) {}
                SyncLock Me
                    rssiDict.CopyTo(rssiData, 0)
                End SyncLock
            End If
            ' Comparing counts keeps the list from being rebuilt, and the selection from
            ' flickering, on every tick.
            If (lbDevices.Items.Count <> rssiData.Length) Then
                UpdateDeviceList(rssiData)
            End If
            lblResult.Text = "..."
            Dim progressChange As Integer = 0
            lblResult.ForeColor = Color.Black
            ProgressBar1.ForeColor = Color.Red
            If (lbDevices.SelectedItem Is Nothing) Then
                Return
            End If
            Dim selected As WirelessItem = CType(lbDevices.SelectedItem, WirelessItem)
            For Each kvp As KeyValuePair(Of UInt32, Integer) In rssiData
                If (kvp.Key = selected.Serial) Then
                    ' Converts the 0 to 255 value to percent: 120 gives 120 / 255 * 100 = 47.06,
                    ' rounded to 47%. The bar is capped at 100.
                    Dim prozent As Integer = CInt(kvp.Value / 255 * 100)
                    lblResult.Text = Format(prozent, "") + "%"
                    progressChange = Math.Min(prozent, 100)
                    ' Below 100 is red, 100 to 139 orange and 140 or more green; 120 therefore
                    ' shows orange.
                    If (kvp.Value < 100) Then
                        lblResult.ForeColor = Color.Red
                        ProgressBar1.ForeColor = Color.Red
                    ElseIf (kvp.Value < 140) Then
                        lblResult.ForeColor = Color.Orange
                        ProgressBar1.ForeColor = Color.Orange
                    Else
                        lblResult.ForeColor = Color.Green
                        ProgressBar1.ForeColor = Color.Green
                    End If
                    ProgressBar1.ForeColor = lblResult.ForeColor
                    Exit For
                End If
            Next
            ' A selected device that is missing from the snapshot leaves the bar at zero and the
            ' label at "...".
            ProgressBar1.Value = progressChange
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        UpdateRssi()
    End Sub

    Private Sub lbDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbDevices.SelectedIndexChanged
        ' Resets the value so a reading from the previous device is not left on screen.
        lblResult.Text = "..."
    End Sub

    Private Sub lbInterfaces_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbInterfaces.SelectedIndexChanged
        ' The timer stops first so no tick reads data while the reader threads are replaced.
        Timer1.Stop()
        lblResult.ForeColor = Color.Black
        lblResult.Text = "..."
        lblResult.Refresh()
        DalreFen.AbortMonitoring()
        If (_Rssithread IsNot Nothing) Then
            DalreFen.StopReadRssi()
            DalreFenFG2.StopReadRssi()
            ' Both readers are told to stop and the old thread is joined before a new one starts,
            ' so only one ReadRssiLoop runs at a time. The UI thread waits here until it ends.
            _Rssithread.Join()
        End If
        lbDevices.Items.Clear()
        Dim currentIface As DalreFen.InterfaceInfo = GetSelectedInterface()
        If (currentIface IsNot Nothing) Then
            If (currentIface.FlexGate2) Then
                ' The loop of the library matching the interface flag is started with the
                ' interface address as its parameter.
                _Rssithread = New Thread(AddressOf DalreFenFG2.ReadRssiLoop)
                _Rssithread.Start(currentIface.IpAdress.ToString())
            Else
                _Rssithread = New Thread(AddressOf DalreFen.ReadRssiLoop)
                _Rssithread.Start(currentIface.IpAdress.ToString())
            End If
            ProgressBar1.Value = 0
            Timer1.Start()
        End If
    End Sub

    Private Sub btnFirmwareUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirmwareUpdate.Click
        Try
            ' Checks again for the dongle address, since only the dongle entry is updated here.
            If lvInterfaces.SelectedItems.Count = 1 AndAlso _LanInterfaces(lvInterfaces.SelectedIndices(0)).IpAdress.ToString = "127.0.0.1" Then
                UpdateDongle()
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub UpdateDongle()
        Try
            Dim dlg As New OpenFileDialog
            dlg.Filter = "Firmware (*.bin)|*.bin;"
            If dlg.ShowDialog() = DialogResult.OK Then
                Dim updateThread As New Thread(Sub()
                                          UpdateDongleRunnable(dlg.FileName)
                                      End Sub)
                ' The file name is checked before the thread is started; a wrong name shows a
                ' message and the thread, though created, never runs.
                If Not CheckDongleFirmwareFile(Path.GetFileName(dlg.FileName)) Then
                    MsgBox(LNG("$037Falsche Datei"), MsgBoxStyle.Exclamation, LNG("$035Firmware Update"))
                Else
                    Me.Cursor = Cursors.WaitCursor
                    ProgressBar2.Style = ProgressBarStyle.Marquee
                    Panel1.Visible = True
                    lblProgressStatus.Text = LNG("$038Update ausführen")
                    updateThread.Start()
                End If
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and tries the update up to three times with 500 ms between attempts;
    ''' a result above zero is success. Result stays -1 when every attempt throws.
    ''' </summary>
    Private Sub UpdateDongleRunnable(ByVal filePath As String)
        Dim result As Integer = -1
        Try
            Dim counter As Integer = 0
            DalreFen.AbortMonitoring()
            While counter < 3
                result = DalreFen.UpdateDongle(filePath)
                If result > 0 Then
                    Exit While
                Else
                    counter += 1
                    Thread.Sleep(500)
                End If
            End While
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Reports back through Invoke from Finally, so the UI is always reset on its own
            ' thread, including after an error.
            Me.Invoke(New UpdateComplete(Sub() EndDongleUpdate(result)))
        End Try
    End Sub

    Private Sub EndDongleUpdate(ByVal result As Integer)
        ProgressBar2.Style = ProgressBarStyle.Blocks
        Me.Cursor = Cursors.Default
        If (result > 0) Then
            lblProgressStatus.Text = LNG("$039Update okay")
            ' After a successful update, a new interface search runs so the dongle row shows its
            ' new version.
            btnSearchInterface_Click(Me, Nothing)
        Else
            lblProgressStatus.Text = LNG("$040Update fehler")
            ' On failure the status text stays for two seconds, then a background thread hides the
            ' panel through Invoke.
            Dim thr As New Thread(Sub()
                                      Thread.Sleep(2000)
                                      Me.Invoke(New UpdateComplete(Sub()
                                                                       Panel1.Visible = False
                                                                   End Sub))
                                  End Sub)
            thr.Start()
        End If
    End Sub

    ''' <summary>
    ''' Expects names like "dongle_433_x.bin" or "dongle_915_x.bin", case-insensitive. The second
    ''' part must match the configured frequency, and any other frequency fails. A name without "_"
    ''' makes parts(1) throw, which is logged and gives False.
    ''' </summary>
    Private Function CheckDongleFirmwareFile(ByVal fileName As String) As Boolean
        Try
            Dim parts() As String = fileName.Split("_"c)
            If parts(0).ToLower <> "dongle" Then
                Return False
            End If
            If DalreFen.FrequencyType = DalreFen.Frequency.EU433 Then
                If parts(1).ToLower <> "433" Then
                    Return False
                End If
            ElseIf DalreFen.FrequencyType = DalreFen.Frequency.US915 Then
                If parts(1).ToLower <> "915" Then
                    Return False
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

End Class
