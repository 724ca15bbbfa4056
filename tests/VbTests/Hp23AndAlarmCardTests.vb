Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' The texts of the HP23 and HygroClip dialogs, the probe settings of an HP23 probe, and the
''' relay names of the alarm card in the single view, against the stand-ins (stubs/DeviceStub,
''' started in-process on a free loopback port).
''' </summary>
Public Class Hp23AndAlarmCardTests

    Private Shared Function ErrorLog() As String
        Dim LogFile As String = Path.Combine(Var.AppDirectory, "HW4_Error.log")
        Return If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
    End Function

    ''' <summary>
    ''' Runs a job with unit 1 joined over Ethernet to the stand-in as the device search adds it
    ''' and selected in the tree; the program's lists are restored.
    ''' </summary>
    Private Shared Sub WithUnit(ByVal Stub As DeviceStub.Server, ByVal ID As Char, ByVal Address As Integer, ByVal Type As String, ByVal Job As Action)
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldMem As Integer = Var.StrTrv_.iMem, OldProbe As Integer = MyBaseForm.SelectedProbeNumber
        Stub.Start(0)
        Try
            Dim Unit As New DeviceSettings With {.iUnitInterface = Protocol.eINTERFACE.ETHERNET, .sUnitInterfaceAdr = "127.0.0.1:" & Stub.Port,
                .sMasterInterfaceAdr = "", .sUnitID = ID, .byUnitAddress = CByte(Address), .sUnitType = Type,
                .sUnitBaudrate = "19200", .sUnitsName = "Test unit", .bAvailable = True}
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings, Unit}
            Var.StrMyUnitDB = New Var.StrUnitDB(1) {}
            Var.StrTrv_.iMem = 1
            Job()
        Finally
            For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray
                If TypeOf F Is MyBaseForm Then F.Dispose()
            Next
            Stub.Stop()
            Var.ComportIsUsed = False
            Var.StrTrv_.iMem = OldMem : MyBaseForm.SelectedProbeNumber = OldProbe
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>The dialog of a tree node as frmMain.trvMenu_AfterSelect makes it, read to its end and shown.</summary>
    Private Shared Function Open(ByVal Name As String, ByVal Probe As Integer) As MyBaseForm
        MyBaseForm.SelectedProbeNumber = Probe
        Dim Dialog As MyBaseForm = DirectCast(GetType(MyBaseForm).Assembly.CreateInstance("HW4." & Name), MyBaseForm)
        AwaitRead(Dialog)
        Dialog.Show()
        Application.DoEvents()
        Return Dialog
    End Function

    ''' <summary>Every text the dialog shows: its title, controls, tree nodes and menu items.</summary>
    Private Shared Function Texts(ByVal Parent As Control) As IEnumerable(Of String)
        Dim Found As New List(Of String) From {Parent.Text}
        For Each Child As Control In Parent.Controls
            Found.AddRange(Texts(Child))
        Next
        If TypeOf Parent Is TreeView Then Found.AddRange(Nodes(DirectCast(Parent, TreeView).Nodes))
        If TypeOf Parent Is MenuStrip Then Found.AddRange(Items(DirectCast(Parent, MenuStrip).Items))
        Return Found
    End Function

    Private Shared Function Nodes(ByVal List As TreeNodeCollection) As IEnumerable(Of String)
        Return List.Cast(Of TreeNode).SelectMany(Function(N) {N.Text}.Concat(Nodes(N.Nodes)))
    End Function

    Private Shared Function Items(ByVal List As ToolStripItemCollection) As IEnumerable(Of String)
        Return List.OfType(Of ToolStripMenuItem).SelectMany(Function(I) {I.Text}.Concat(Items(I.DropDownItems)))
    End Function

    ''' <summary>
    ''' The device dialog of the HP23 and the settings of a HygroClip show no designer placeholder
    ''' ("$…", "x…" or a control's own name) in any text.
    ''' </summary>
    <Fact>
    Public Sub HP23AndHygroClipDialogsShowNoPlaceholders()
        For Each Kind In {New With {.Stub = "hp23", .Dialog = "frmHP23"}, New With {.Stub = "hc2", .Dialog = "frmRoPcb"}}
            Dim Device As New DeviceStub.Instrument(Kind.Stub)
            WithUnit(New DeviceStub.Server(Device), Device.ID, Device.Address, CStr(Device.Type),
                     Sub()
                         Dim Placeholders As List(Of String) = Texts(Open(Kind.Dialog, 0)).Where(Function(T) T.StartsWith("$") OrElse
                             T.StartsWith("x") OrElse T.StartsWith("Label") OrElse T.StartsWith("CheckBox")).ToList
                         Assert.True(Placeholders.Count = 0, Kind.Dialog & ": " & String.Join(", ", Placeholders))
                     End Sub)
        Next
    End Sub

    ''' <summary>
    ''' The node "Fühlereinstellungen" under the second probe of an HP23 opens the HygroClip dialog,
    ''' which reads that probe through the HP23 (HCC).
    ''' </summary>
    <Fact>
    Public Sub HP23ProbeSettingsReadTheProbe()
        Dim Device As New DeviceStub.Instrument("hp23")
        WithUnit(New DeviceStub.Server(Device), Device.ID, Device.Address, CStr(Device.Type),
                 Sub()
                     Dim Dialog As MyBaseForm = Open("frmRoPcb", 1)
                     Assert.Equal("HC2", Dialog.Controls.Find("lblDeviceNameData", True).First.Text)
                 End Sub)
    End Sub

    ''' <summary>
    ''' The single view of an alarm card after the monitoring's read names the card's four relays
    ''' as its configuration does, and logs nothing.
    ''' </summary>
    <Fact>
    Public Sub SingleViewOfTheAlarmCardNamesItsRelays()
        Dim Device As DeviceStub.BinaryInstrument = DeviceStub.BinaryInstrument.OfKind("alarm")
        WithUnit(New DeviceStub.Server(Device), Device.ID, Device.Address, "0",
                 Sub()
                     Dim LogBefore As String = ErrorLog()
                     Assert.Equal(Protocol.eCODE.SUCCESS, Cmd.ReadMeasurementData(Var.INI.GetComSettings(1), Device.ID, CByte(Device.Address), Var.StrMyUnitDB(1).MyData))
                     Using Host As New Form
                         Dim View As New uCtrlSingle
                         Host.Controls.Add(View)
                         Host.Show()
                         View.pickAll()
                         View.pikData(1)
                         Application.DoEvents()
                         Dim Rows() As ListViewItem = DirectCast(GetType(uCtrlSingle).GetField("DataItem", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(View), ListViewItem())
                         For Relay As Integer = 1 To 4
                             Assert.Contains("Relais " & Relay, Rows(8 + Relay).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(S) S.Text))
                         Next
                     End Using
                     Assert.Equal("", ErrorLog().Substring(LogBefore.Length))
                 End Sub)
    End Sub

End Class
