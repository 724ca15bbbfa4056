Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Serialization
Imports HW4

''' <summary>
''' 005's main window as it joins its parts: the device tree (uCtrlDeviceGroupTreeView and
''' frmMain's AfterSelect handler and rebuild), the start-up progress dialog and the group view's
''' value list (RoListView). The main form is made without its constructor (that shows the start
''' and licence dialog and starts the monitoring threads): Form's own constructor, the background
''' worker of its field and its InitializeComponent. The global state that a test changes is restored.
''' </summary>
Public Class MainWindowTests

    Private Shared ReadOnly MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function NewMain() As Form
        Dim Main As Form = DirectCast(FormatterServices.GetUninitializedObject(MainType), Form)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(Main, Nothing)
        MainType.GetProperty("ThreadWorker", Flags).SetValue(Main, New ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}, Nothing)
        MainType.GetMethod("InitializeComponent", Flags).Invoke(Main, Nothing)
        Return Main
    End Function

    Private Shared Function Tree(ByVal Main As Form) As TreeView
        Return DirectCast(MainType.GetProperty("trvMenu", Flags).GetValue(Main, Nothing), TreeView)
    End Function

    Private Shared Function Node(ByVal Text As String, ByVal FormType As String, ByVal IsView As Boolean, ByVal MemPos As Integer, ByVal Group As Integer) As TreeNode
        Return New TreeNode(Text) With {.Tag = New Var.MyNewChild(GetType(IniFile).Assembly.GetType(FormType), IsView, FormType.Substring(4), MemPos, 0, Group)}
    End Function

    ''' <summary>Raises a protected On... method of a control, as a mouse or a window message does.</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal Name As String, ByVal e As EventArgs)
        Target.GetType().GetMethod(Name, Flags).Invoke(Target, New Object() {e})
    End Sub

    Private Shared Function LeftClickAt(ByVal Bounds As Rectangle) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, Bounds.X + Bounds.Width \ 2, Bounds.Y + Bounds.Height \ 2, 0)
    End Function

    ''' <summary>A mouse click on a device node selects it, so its view opens for that unit.</summary>
    <Fact>
    Public Sub MouseDownOnANodeSelectsIt()
        Dim OldMem As Integer = Var.StrTrv_.iMem
        Using F As New Form With {.Width = 300, .Height = 200}
            Dim Devices As New uCtrlDeviceGroupTreeView With {.Dock = DockStyle.Fill}
            F.Controls.Add(Devices)
            Dim Second As TreeNode = Node("Unit 2", "HW4.uCtrlSingle", True, 2, 0)
            Devices.Nodes.AddRange({Node("Unit 1", "HW4.uCtrlSingle", True, 1, 0), Second})
            F.Show()
            Application.DoEvents()
            Try
                Raise(Devices, "OnMouseDown", LeftClickAt(Second.Bounds))
                Raise(Devices, "OnMouseUp", LeftClickAt(Second.Bounds))
                Assert.Same(Second, Devices.SelectedNode)
                Assert.Equal(2, Var.StrTrv_.iMem)
            Finally
                Var.StrTrv_.iMem = OldMem
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A function node selected with the keys opens its dialog for its own unit, not for the unit
    ''' last clicked: the AfterSelect handler takes the unit from the node (an unavailable unit then
    ''' opens nothing).
    ''' </summary>
    <Fact>
    Public Sub KeySelectionTakesTheUnitOfTheNode()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit
        Dim OldMem As Integer = Var.StrTrv_.iMem
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Main As Form = NewMain()
        Try
            IniFile.StrUnit = {New DeviceSettings, New DeviceSettings, New DeviceSettings}
            Dim Devices As TreeView = Tree(Main)
            Dim Unit2 As TreeNode = Node("Unit 2", "HW4.uCtrlSingle", True, 2, 0)
            Dim Settings2 As TreeNode = Node("Settings", "HW4.frmRoPcb", False, 2, 0)
            Unit2.Nodes.Add(Settings2)
            Devices.Nodes.AddRange({Node("Unit 1", "HW4.uCtrlSingle", True, 1, 0), Unit2})
            Var.StrTrv_.iMem = 1
            Dim Window As IntPtr = Devices.Handle ' the tree raises AfterSelect once it has its window

            Devices.SelectedNode = Settings2

            Assert.Equal(2, Var.StrTrv_.iMem)
        Finally
            Main.Dispose()
            IniFile.StrUnit = OldUnits
            Var.StrTrv_.iMem = OldMem
        End Try
    End Sub

    ''' <summary>
    ''' The monitoring's tree refresh rebuilds the tree: the group the user chose stays selected
    ''' and open (under Mono, clearing the nodes collapses the selected group), and the view's
    ''' selection (StrTrv_.SelNode, set by the AfterSelect handler) does not move to another group.
    ''' </summary>
    <Fact>
    Public Sub TreeRefreshKeepsTheSelectedGroup()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        Dim OldSelection As TreeNode = Var.StrTrv_.SelNode
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Main As Form = NewMain()
        Try
            SetUnit("127.0.0.1:1", "F", 0).UnitGroupID = 2
            Dim Groups(3) As IniFile.StrNetzGroupHW4
            Groups(1).sNetzName = "Cellar" : Groups(1).iNetzGroup = 1
            Groups(2).sNetzName = "Lab" : Groups(2).iNetzGroup = 2 : Groups(2).Expanded = True
            Groups(3).sNetzName = "Office" : Groups(3).iNetzGroup = 3
            IniFile.StrNetz = Groups
            Dim SetTreeView As MethodInfo = MainType.GetMethod("setTreeView", Flags, Nothing, {GetType(TreeNode)}, Nothing)
            Dim Devices As TreeView = Tree(Main)
            Dim Window As IntPtr = Devices.Handle
            SetTreeView.Invoke(Main, New Object() {Nothing})
            Devices.SelectedNode = Devices.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Lab")

            SetTreeView.Invoke(Main, New Object() {Devices.SelectedNode})

            Assert.Equal("Lab", Devices.SelectedNode.Text)
            Assert.True(Devices.SelectedNode.IsExpanded)
            Assert.Equal(2, CInt(Var.StrTrv_.SelNode.Tag.GroupID))
        Finally
            Main.Dispose()
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db
            IniFile.StrNetz = OldGroups
            Var.StrTrv_.SelNode = OldSelection
        End Try
    End Sub

    ''' <summary>
    ''' A rebuild that fails on a unit of a group (an E unit of type 30, for which no node is made)
    ''' still ends the tree's update (BeginUpdate), so the tree draws again.
    ''' </summary>
    <Fact>
    Public Sub TreeRebuildThatFailsStillEndsTheTreeUpdate()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Main As Form = NewMain()
        Try
            Dim Unit As DeviceSettings = SetUnit("127.0.0.1:1", "E", 0, Type:="30")
            Unit.UnitGroupID = 1
            Dim Groups(1) As IniFile.StrNetzGroupHW4
            Groups(1).sNetzName = "Lab" : Groups(1).iNetzGroup = 1
            IniFile.StrNetz = Groups
            Dim Devices As TreeView = Tree(Main)
            Dim Window As IntPtr = Devices.Handle

            MainType.GetMethod("setTreeView", Flags, Nothing, {GetType(TreeNode)}, Nothing).Invoke(Main, New Object() {Nothing})

            Assert.Equal("Lab", Devices.Nodes(0).Text)
            Assert.Equal(0, CInt(GetType(TreeView).GetField("update_stack", Flags).GetValue(Devices))) ' Mono's BeginUpdate count
        Finally
            Main.Dispose()
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db
            IniFile.StrNetz = OldGroups
        End Try
    End Sub

    ''' <summary>
    ''' The tree sorted by serial number with unit 1 of serial 1231 and unit 11 of serial 123,
    ''' whose serial and index run together to the same text: every unit is in the tree, by serial.
    ''' </summary>
    <Fact>
    Public Sub TreeSortedBySerialListsEveryUnit()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz, OldSort As IniFile.eTreeSortMode = IniFile.StrHW4Set.iTreeSortMode
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Main As Form = NewMain()
        Try
            Dim Units(11) As DeviceSettings
            Units(0) = New DeviceSettings
            For i As Integer = 1 To 11
                Units(i) = New DeviceSettings With {.sUnitID = "F", .sUnitSerialNumber = CStr(5000 + i), .sUnitsName = "Unit " & i, .bAvailable = True}
            Next
            Units(1).sUnitSerialNumber = "1231" : Units(11).sUnitSerialNumber = "123"
            IniFile.StrUnit = Units : Var.StrMyUnitDB = New Var.StrUnitDB(11) {}
            IniFile.StrNetz = New IniFile.StrNetzGroupHW4(0) {}
            IniFile.StrHW4Set.iTreeSortMode = IniFile.eTreeSortMode.UnitSerialNumber

            MainType.GetMethod("setTreeView", Flags, Nothing, {GetType(TreeNode)}, Nothing).Invoke(Main, New Object() {Nothing})

            Assert.Equal({11, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, Tree(Main).Nodes.Cast(Of TreeNode).Select(Function(n) CInt(n.Tag.iMemPos)))
        Finally
            Main.Dispose()
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db
            IniFile.StrNetz = OldGroups : IniFile.StrHW4Set.iTreeSortMode = OldSort
        End Try
    End Sub

    ''' <summary>
    ''' Group "Hall 11" in slot 1 and "Hall 1" in slot 11, whose name and slot run together to the
    ''' same text: the tree, the unit's move-to-group menu and the group views' device order
    ''' (uCtrlNet.GetTreeSortedDevices) take every group.
    ''' </summary>
    <Fact>
    Public Sub GroupsWhoseNameAndSlotRunTogetherAreAllListed()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Main As Form = NewMain()
        Try
            SetUnit("127.0.0.1:1", "F", 0).UnitGroupID = 11
            Dim Groups(11) As IniFile.StrNetzGroupHW4
            For i As Integer = 1 To 11
                Groups(i).sNetzName = "Room " & i : Groups(i).iNetzGroup = i
            Next
            Groups(1).sNetzName = "Hall 11" : Groups(11).sNetzName = "Hall 1"
            IniFile.StrNetz = Groups

            MainType.GetMethod("setTreeView", Flags, Nothing, {GetType(TreeNode)}, Nothing).Invoke(Main, New Object() {Nothing})
            MainType.GetMethod("cmMoveToGroup_DropDownOpening", Flags).Invoke(Main, {Nothing, EventArgs.Empty})
            Dim Devices As New List(Of Integer)
            UCtrlNet.GetTreeSortedDevices(0, Devices)

            Assert.Equal(11, Tree(Main).Nodes.Count)
            Assert.Equal(1, Tree(Main).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Hall 1").Nodes.Count)
            Dim Menu As ToolStripMenuItem = DirectCast(MainType.GetProperty("cmMoveToGroup", Flags).GetValue(Main, Nothing), ToolStripMenuItem)
            Assert.Equal(2 + 11, Menu.DropDownItems.Count)
            Assert.Equal({1}, Devices)
        Finally
            Main.Dispose()
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db
            IniFile.StrNetz = OldGroups
        End Try
    End Sub

    ''' <summary>
    ''' The start-up read can end before the progress dialog is on screen, which frmMain_Load opens
    ''' while the main window is not shown yet: the read's CloseProgressform (invoked from its
    ''' thread) still ends the dialog, so the main window goes on to show.
    ''' </summary>
    <Fact>
    Public Sub ProgressDialogEndsWhenClosedBeforeItShows()
        Dim Main As Form = NewMain()
        Try
            Dim Field As FieldInfo = MainType.GetField("ProgressForm", Flags)
            Dim Progress As New frmProgress(Main, 5)
            Field.SetValue(Main, Progress)
            ' The read ends while the dialog waits in its loop and the main window, still in its
            ' Load, is not on screen.
            Dim Read As New Threading.Thread(Sub()
                                                 Threading.Thread.Sleep(1000)
                                                 Main.Invoke(New MethodInvoker(Sub() MainType.GetMethod("CloseProgressform", Flags).Invoke(Main, Nothing)))
                                             End Sub)
            Dim Watchdog As New Timer With {.Interval = 5000}
            Dim Shown, TimedOut As Boolean
            AddHandler Watchdog.Tick, Sub()
                                          TimedOut = True
                                          Watchdog.Stop()
                                          Throw New TimeoutException("the progress dialog did not end")
                                      End Sub
            AddHandler Main.Load, Sub()
                                      Watchdog.Start()
                                      Read.Start()
                                      Progress.ShowDialog()
                                      Watchdog.Stop()
                                  End Sub
            AddHandler Main.Shown, Sub() Shown = True
            Main.Show()
            Application.DoEvents()
            Assert.False(TimedOut)
            Assert.True(Shown)
            Assert.Null(Field.GetValue(Main))
        Finally
            Main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A click in a value cell selects the cell under the pointer also when the user has moved the
    ''' columns: the list finds the column from the columns' display order.
    ''' </summary>
    <Fact>
    Public Sub CellClickFollowsTheColumnOrder()
        Using F As New Form With {.Width = 400, .Height = 200}
            Dim Values As New RoListView With {.Dock = DockStyle.Fill}
            F.Controls.Add(Values)
            For Each Title As String In {"Name", "Humidity", "Temperature"}
                Values.Columns.Add(Title, 100)
            Next
            Values.Items.Add(New ListViewItem({"Room", "45.0", "21.5"}) With {.Tag = 0})
            Values.Columns(2).DisplayIndex = 0
            F.Show()
            Application.DoEvents()

            Dim Order() As Integer = Nothing
            Values.GetColumnOrder(Order)
            Assert.Equal({2, 0, 1}, Order)

            Dim Row As Rectangle = Values.GetItemRect(0)
            Raise(Values, "OnMouseDown", LeftClickAt(New Rectangle(Row.X, Row.Y, 100, Row.Height)))
            Dim Selection() As RoListView.tsSelectedInfo = Nothing
            Values.GetSelectedArray(Selection)
            Assert.Equal(2, Selection(0).Column)
        End Using
    End Sub

    ''' <summary>
    ''' The group view's room layout with every grid cell taken (27 HygroLog NT of 6 visible probes
    ''' fill the 162 cells): the search for one more probe's place ends, and the probe stays unplaced.
    ''' </summary>
    <Fact>
    Public Sub RoomLayoutWithEveryGridCellTakenLeavesAFurtherProbeUnplaced()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Try
            Dim Units(27) As DeviceSettings
            Units(0) = New DeviceSettings
            For i As Integer = 1 To 27
                Units(i) = New DeviceSettings With {.sUnitID = "L", .sUnitSerialNumber = CStr(i), .UnitGroupID = 1, .iUnitPos = i}
                For Each Shown As String In {"bSeeF1FormProgNT", "bSeeF2FormProgNT", "bSeeF3FormProgNT", "bSeeOF4FormProgNT", "bSeeOF5FormProgNT", "bSeeOF6FormProgNT"}
                    CallByName(Units(i), Shown, CallType.Let, True)
                Next
            Next
            IniFile.StrUnit = Units
            IniFile.StrNetz = New IniFile.StrNetzGroupHW4(1) {}
            IniFile.StrNetz(1).iNetzGroup = 1
            Using Layout As New uCtrlRoomLayout, Further As New uctrlRoomLayoutLabel(New RoomLayoutLabel(0, 1) With {.Visible = True})
                GetType(uCtrlRoomLayout).GetMethod("InitRoomLayout", Flags).Invoke(Layout, {IniFile.StrNetz(1), Units, New Var.StrUnitDB(27) {}})
                ' Only the search runs on another thread, so an endless one fails the test instead of hanging it.
                Dim Search As New Threading.Thread(Sub() GetType(uCtrlRoomLayout).GetMethod("CheckPosition", Flags).Invoke(Layout, {Further})) With {.IsBackground = True}
                Search.Start()
                Assert.True(Search.Join(10000))
                Assert.Equal(-1, Further.Settings.X)
            End Using
        Finally
            IniFile.StrUnit = OldUnits : IniFile.StrNetz = OldGroups
        End Try
    End Sub

    ''' <summary>
    ''' The group view with its chart of a selected humidity, monitoring switched off and on again
    ''' (the options dialog, then the group chosen): the view shows the chart of that humidity
    ''' again, in a new chart in place of the one that switching off disposed.
    ''' </summary>
    <Fact>
    Public Sub GroupChartIsBackWhenMonitoringIsSwitchedOnAgain()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB, OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        LoadSettings()
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bOnlineMonitoring, IniFile.StrHW4Set.bOnlineViewCart}
        Dim Main As Form = NewMain()
        Dim MainRef As FieldInfo = MainType.GetField("MainFormRef", BindingFlags.Static Or BindingFlags.NonPublic)
        Try
            MainRef.SetValue(Nothing, Main) ' the group view takes the main form for its handlers
            With SetUnit("127.0.0.1:1", "F", 0)
                .UnitGroupID = 1 : .bSeeF1FormProgNT = True
            End With
            Var.StrMyUnitDB(1).MyData.Probe = New Command.tsProbeMeasurementValues(6) {}
            Dim Groups(1) As IniFile.StrNetzGroupHW4
            ' the group's saved selection: the humidity cell (column 7) of the first row
            Groups(1).sNetzName = "Lab" : Groups(1).iNetzGroup = 1 : Groups(1).SelectedItems = "7;"
            IniFile.StrNetz = Groups
            IniFile.StrHW4Set.bOnlineMonitoring = True : IniFile.StrHW4Set.bOnlineViewCart = True
            Using F As New Form With {.Width = 800, .Height = 600}, Net As New UCtrlNet With {.Dock = DockStyle.Fill}
                F.Controls.Add(Net)
                F.Show()
                Net.MakeNewNet(1)

                IniFile.StrHW4Set.bOnlineMonitoring = False
                Net.MakeNewNet(1)
                IniFile.StrHW4Set.bOnlineMonitoring = True
                Net.MakeNewNet(1)

                Dim Chart As MultiChartControl = Net.Controls.Find("PnlChart", True).First.Controls.OfType(Of MultiChartControl).Single
                Assert.False(Chart.IsDisposed)
                Assert.Single(Chart.Controls.Find("tlp", True).First.Controls)
            End Using
        Finally
            MainRef.SetValue(Nothing, Nothing)
            Main.Dispose()
            IniFile.StrHW4Set.bOnlineMonitoring = Saved(0) : IniFile.StrHW4Set.bOnlineViewCart = Saved(1)
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db : IniFile.StrNetz = OldGroups
        End Try
    End Sub

End Class
