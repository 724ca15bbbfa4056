Imports System.Reflection
Imports HW4

''' <summary>
''' The alarm settings' e-mail test link with receivers typed one a line, and the main window's
''' tree when a unit is moved into a closed group. The global state that a test changes is restored.
''' </summary>
<Collection("HW4 unit settings")>
Public Class PathsMailTreeTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' A second receiver typed after Enter (LF under Mono) that is no address is refused with a
    ''' message, so no test mail goes out to the first address only.
    ''' </summary>
    <Fact>
    Public Sub EmailTestRefusesAWrongSecondLine()
        LoadSettings()
        Dim Boxes As Integer = 0
        Dim Closer As Timer = CloseMessageBoxes(Sub() Boxes += 1)
        Try
            Using Config As New uCtrlAlarmConfig()
                Config.Init(Alarm.CreateDefaultAlarmSettings())
                C(Of TextBox)(Config, "TextBox6").Text = "lab@example.org" & vbLf & "not-an-address"
                GetType(uCtrlAlarmConfig).GetMethod("uxTestEmail_LinkClicked", Flags).Invoke(Config, {Nothing, Nothing})
            End Using
        Finally
            Closer.Dispose()
        End Try

        Assert.Equal(1, Boxes)
    End Sub

    ''' <summary>
    ''' Moving the selected unit into a closed group (its context menu) rebuilds the tree and
    ''' selects the unit again, which opens the group: the group is stored open, so the next
    ''' rebuild keeps it open.
    ''' </summary>
    <Fact>
    Public Sub AGroupOpenedByMovingAUnitIntoItStaysOpen()
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        Dim OldSelection As TreeNode = Var.StrTrv_.SelNode, OldMem As Integer = Var.StrTrv_.iMem
        LoadSettings()
        Dim Main As Form = NewMain(), MainType As Type = Main.GetType
        Dim MainRef As FieldInfo = MainType.GetField("MainFormRef", BindingFlags.Static Or BindingFlags.NonPublic)
        Try
            SetUnit("127.0.0.1:1", "F", 0)
            Dim Groups(1) As IniFile.StrNetzGroupHW4
            Groups(1).sNetzName = "Lab" : Groups(1).iNetzGroup = 1
            IniFile.StrNetz = Groups
            Dim SetTreeView As MethodInfo = MainType.GetMethod("setTreeView", Flags, Nothing, {GetType(TreeNode)}, Nothing)
            Dim Devices As TreeView = DirectCast(MainType.GetProperty("trvMenu", Flags).GetValue(Main, Nothing), TreeView)
            MainRef.SetValue(Nothing, Main) ' the group view takes the main form for its handlers
            MainType.GetProperty("uCtrlNet", Flags).SetValue(Main, New UCtrlNet, Nothing)
            Dim Window As IntPtr = Devices.Handle
            SetTreeView.Invoke(Main, New Object() {Nothing})
            Devices.SelectedNode = Devices.Nodes.Cast(Of TreeNode).First(Function(n) n.Text <> "Lab")

            MainType.GetMethod("MoveToGroup", Flags).Invoke(Main, {New ToolStripMenuItem("Lab") With {.Tag = 1}, EventArgs.Empty})
            SetTreeView.Invoke(Main, New Object() {Nothing})

            Assert.True(IniFile.StrNetz(1).Expanded)
            Assert.True(Devices.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Lab").IsExpanded)
        Finally
            MainRef.SetValue(Nothing, Nothing)
            Main.Dispose()
            IniFile.StrUnit = OldUnits : Var.StrMyUnitDB = Db
            IniFile.StrNetz = OldGroups
            Var.StrTrv_.SelNode = OldSelection : Var.StrTrv_.iMem = OldMem
        End Try
    End Sub

End Class
