' Handles the main window's events: tree selection, expand and collapse, splitter and resize, menu
' and toolbar clicks, probe-serial alarm events and closing. The handlers share module-level
' state: StrUnit, StrNetz and StrMyUnitDB hold units, networks and chart data, StrTrv_ holds the
' current tree selection, and StrHW4Set holds layout and column settings. Selecting a tree node
' either creates a dialog form by type name and waits for its communication status, or brings the
' single-unit or network user control to the front. The quit menu and the window's close button
' both check the password, any running search and the user's confirmation before shutdown.
Imports System.Drawing.Drawing2D
Imports System.Reflection

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Properties"
#End Region

#Region "Imports System.Drawing"
    ''' <summary>
    ''' Draws two 9x9 circles on a transparent bitmap of the given size. Both are filled with the
    ''' same colour and outlined in dark gray. The caller owns the returned bitmap.
    ''' </summary>
    Private Function CreateTwoColoredCircle(ByVal width As Integer, ByVal height As Integer, ByVal color As Color) As Image

        Dim bmpResult As Bitmap
        Dim brDot As Brush
        Dim g As Graphics
        Dim y1 As Integer
        Dim x1 As Integer
        Dim x2 As Integer

        bmpResult = New Bitmap(width, height)
        brDot = New SolidBrush(color)

        g = Graphics.FromImage(bmpResult)
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.Clear(Color.Transparent)
        ' "/" yields a Double, and assigning it to an Integer rounds to even. Example: width 20,
        ' height 16 gives x1 = 10-3-4.5 = 2.5 -> 2, x2 = 8.5 -> 8 and y1 = 3.5 -> 4. The centres
        ' lie 6 px apart, so the 9 px circles overlap by about 3 px.
        x1 = (width / 2) - 3 - (4.5)
        x2 = (width / 2) + 3 - (4.5)
        y1 = (height / 2) - 4.5

        ' The right circle is drawn first, so the left circle, drawn second, covers it where they
        ' overlap.
        g.FillEllipse(brDot, x2, y1, 9, 9)
        g.DrawArc(Pens.DarkGray, x2, y1, 9, 9, 0, 360)
        g.FillEllipse(brDot, x1, y1, 9, 9)
        g.DrawArc(Pens.DarkGray, x1, y1, 9, 9, 0, 360)
        ' Graphics and brush are released here; the bitmap is not, since it is returned.
        g.Dispose()
        brDot.Dispose()
        Return bmpResult

    End Function

#End Region


#Region "TreeView"
    Private Sub trvMenu_SetTreeView(ByRef Node As System.Windows.Forms.TreeNode) Handles trvMenu.SetTreeView
        setTreeView(Node)

    End Sub

    ''' <summary>
    ''' The group's network is invalidated first, then unit positions are recomputed.
    ''' </summary>
    Private Sub trvMenu_RequestNetInvalidate(ByVal groupID As Integer) Handles trvMenu.RequestNetInvalidate
        uCtrlNet.InvalidateNet(groupID)
        UpdateUnitPositions()
    End Sub
#End Region

#Region "Alarm"
    ''' <summary>
    ''' Scans units from index 1 upward. Each unit whose ID character and serial number both match
    ''' gets its alarm settings read again through its own COM settings, so duplicate matches are
    ''' each reloaded. Errors are logged, not rethrown.
    ''' </summary>
    Private Sub EventReadProbeSerial(ByVal ID As Char, ByVal Serial As String) Handles m_Alarm.ReadProbeSerialNumber
        Try
            Dim CommSettings As Protocol.tsCommSettings
            For iUnit = 1 To StrUnit.Length - 1
                If CStr(ID) = StrUnit(iUnit).sUnitID And Serial = StrUnit(iUnit).sUnitSerialNumber Then
                    CommSettings = INI.GetComSettings(iUnit)
                    ReadAlarmSettings(CommSettings, iUnit, True)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNewAlarm.Click
        ShowAlarmForm()
    End Sub
#End Region


#Region "Splitter"
    ''' <summary>
    ''' Stores the tree height in iSplitterY_X and the left panel width in iSplitterY_Y. Both user
    ''' controls are then resized to the main panel. Each control is checked for Nothing first,
    ''' because either may not exist yet.
    ''' </summary>
    Private Sub SplitterY_SplitterMoved_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterY.SplitterMoved
        Try
            StrHW4Set.iSplitterY_X = trvMenu.Size.Height
            StrHW4Set.iSplitterY_Y = PanelMainL.Size.Width

            If uCtrlSingle IsNot Nothing Then
                uCtrlSingle.MakeResize(PanelMainT.Size)
            End If

            If uCtrlNet IsNot Nothing Then
                uCtrlNet.MakeResize(PanelMainT.Size)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "TreeView events"
    ''' <summary>
    ''' Keeps the Expanded flag of the matching network or unit record in step with the tree. Tag
    ''' members are late-bound, and the type-name strings must match the tag text exactly, including
    ''' case. A network index is written only if it is below StrNetz.Length.
    ''' </summary>
    Private Sub trvMenu_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMenu.AfterCollapse

        Try
            If TypeOf e.Node.Tag Is MyNewChild Then
                If e.Node.Tag.FormTypeName = "HW4.UCtrlNet" Then         'Network
                    If e.Node.Tag.iMemPos < StrNetz.Length Then
                        StrNetz(e.Node.Tag.iMemPos).Expanded = False
                    End If
                End If

                If e.Node.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    StrUnit(e.Node.Tag.iMemPos).Expanded = False
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of AfterCollapse that sets the same flags to True.
    ''' </summary>
    Private Sub trvMenu_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMenu.AfterExpand

        Try
            If TypeOf e.Node.Tag Is MyNewChild Then
                If e.Node.Tag.FormTypeName = "HW4.UCtrlNet" Then         'Network
                    If e.Node.Tag.iMemPos < StrNetz.Length Then
                        StrNetz(e.Node.Tag.iMemPos).Expanded = True
                    End If
                End If

                If e.Node.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    StrUnit(e.Node.Tag.iMemPos).Expanded = True
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every tree selection. It returns early during drag-and-drop and when StrTrv_.bOK is
    ''' set. Otherwise it records the node's position in Selected, then takes one of two paths. If
    ''' ObenUserControl is False, it creates a dialog form by name, waits for its connection and
    ''' shows it modally. If True, it brings the single-unit or network control to the front.
    ''' </summary>
    Public Sub trvMenu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMenu.AfterSelect

        Dim oSelect As System.Windows.Forms.TreeNode
        Dim bOK As Boolean
        Dim frm As MyBaseForm

        ' The node is read from the sender's SelectedNode, not from e.Node.
        oSelect = CType(sender, System.Windows.Forms.TreeView).SelectedNode
        Dim oMNC As MyNewChild = CType(oSelect.Tag, MyNewChild)

        If trvMenu.DragDropActive Then
            Exit Sub
        End If

        Try
            ' The unit of the selected node, also when it was selected with the keys.
            StrTrv_.iMem = oMNC.iMemPos
            StrTrv_.SelNode = oSelect
            bOK = StrTrv_.bOK
            If bOK = True Then      ' Avoid to many activities
                Exit Sub
            End If

            ' The previous path is saved before Selected is reset to -1 at all three levels.
            PrevSelected(0) = Selected(0)
            PrevSelected(1) = Selected(1)
            PrevSelected(2) = Selected(2)

            Selected(0) = -1        'Network
            Selected(1) = -1        'Group
            Selected(2) = -1        'Probe

            ' Each level holds the node's index among its siblings. Example: a probe at index 2
            ' under group 1 under network 0 gives Selected = {0, 1, 2}. A top-level node fills
            ' only Selected(2).
            If e.Node IsNot Nothing Then        'Probe
                Selected(2) = e.Node.Index
                If e.Node.Parent IsNot Nothing Then
                    Selected(1) = e.Node.Parent.Index
                    If e.Node.Parent.Parent IsNot Nothing Then
                        Selected(0) = e.Node.Parent.Parent.Index
                    End If
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

        Me.trvMenu.LabelEdit = False

        Try
            If oMNC.ObenUserControl = False Then
                ' A unit whose bAvailable is 0 gets no form at all.
                If StrUnit(StrTrv_.iMem).bAvailable = 0 Then Exit Sub

                Cursor = Cursors.WaitCursor

                ' SelectedProbeNumber is accessed through the type and is set before the form
                ' instance is created.
                MyBaseForm.SelectedProbeNumber = oMNC.ProbeNumber
                ' Assembly.CreateInstance returns Nothing for an unknown type name. The later
                ' member access then throws, and the error is logged in the Catch.
                frm = CType(Assembly.GetAssembly(Me.GetType).CreateInstance(oMNC.FormTypeName), MyBaseForm)
                Dim ioMN As Integer = oMNC.iCount
                StrTrv_.iNet = 1
                uCtrlSingle.resetMe()
                uCtrlSingle.pickAll()
                uCtrlSingle.MakeResize(Me.PanelMainT.Size)
                ' While Application.DoEvents pumps messages, this handler is detached, so tree
                ' clicks during the wait cannot re-enter the method. It is attached again right
                ' after the wait.
                RemoveHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
                Do While (frm.CommunicationStatus = MyBaseForm.eStatus.InProgress)
                    Application.DoEvents()
                Loop
                AddHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
                Cursor = Cursors.Default

                ' For an unsupported device, the language-file texts are shown and the form is
                ' discarded without being displayed.
                If (frm.CommunicationStatus = MyBaseForm.eStatus.Unsupported) Then
                    MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000045"), MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[HW4.Main]", "000044"))
                    frm.Dispose()
                    frm = Nothing
                    Exit Sub
                End If

' Retry loop. While the status is Failed, the user may retry; DoRetry runs, the code waits out
' InProgress and tests again. Cancel jumps to Close_Form with the status still Failed.
ReConnect:

                If frm.CommunicationStatus = MyBaseForm.eStatus.Failed Then
                    If MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000040"), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[HW4.Main]", "000041")) = MsgBoxResult.Retry Then
                        Cursor = Cursors.WaitCursor
                        frm.DoRetry()
                        Do While (frm.CommunicationStatus = MyBaseForm.eStatus.InProgress)
                            Application.DoEvents()
                        Loop
                        Cursor = Cursors.Default
                        GoTo ReConnect
                    Else
                        GoTo Close_Form
                    End If
                End If

Close_Form:
                ' Shows the dialog when the status is Failed or later in the enum's order, or
                ' Unused. A cancelled retry therefore still opens the dialog.
                If frm.CommunicationStatus >= MyBaseForm.eStatus.Failed Or frm.CommunicationStatus = MyBaseForm.eStatus.Unused Then
                    ' AbortMonitoring listens for COM-port requests only while the dialog is open.
                    AddHandler frm.ComPortRequest, AddressOf AbortMonitoring
                    frm.ShowDialog()
                    RemoveHandler frm.ComPortRequest, AddressOf AbortMonitoring

                    ' A closed frmGpl marks the Dalrefen units for an update.
                    If TypeOf frm Is frmGpl Then
                        ForceDalrefenUpdate = True
                    End If

                    frm.Dispose()
                    frm = Nothing
                End If

                ' Moving the selection to the parent raises AfterSelect again, because the handler
                ' is attached. That selection follows the parent tag's path.
                trvMenu.SelectedNode = e.Node.Parent
                UpdateTreeviewNode()

                ' Refreshes each probe node from the unit's alarm settings. This is skipped when
                ' no settings are loaded.
                If Not (StrMyUnitDB(StrTrv_.iMem).AlarmSettings Is Nothing) Then
                    For iProbe As Integer = 0 To StrMyUnitDB(StrTrv_.iMem).AlarmSettings.Length - 1
                        UpdateProbeNode(StrMyUnitDB(StrTrv_.iMem).AlarmSettings(iProbe).IsAnalogProbe, StrTrv_.iMem, iProbe)
                    Next
                End If

            Else
                ' iNet is 2 on the user-control path and 1 on the dialog path.
                StrTrv_.iNet = 2
                If oMNC.NameUserControl = "uCtrlSingle" Then
                    Cursor = Cursors.WaitCursor
                    'GP fix
                    If StrUnit(StrTrv_.iMem).sUnitID = "g" And StrHW4Set.GPDevBatSigShown = False Then
                        StrHW4Set.GPDevBatSigShown = True
                        StrHW4Set.ColumnsSettings.Visible(18) = True 'Batterie Displays
                        StrHW4Set.ColumnsSettings.Visible(19) = True 'Signal Displays
                        uCtrlSingle.AddColumns()
                    End If
                    'GP fix ended

                    uCtrlSingle.Left = 0
                    uCtrlSingle.Top = 0
                    ' The stored Y splitter value becomes the panel width, and the X value becomes
                    ' its height.
                    uCtrlSingle.PnlValues.Size = New Size(StrHW4Set.iSplitter_uCtrlSingle_Y, StrHW4Set.iSplitter_uCtrlSingle_X)
                    uCtrlSingle.pickAll()

                    uCtrlSingle.resetMe()

                    uCtrlSingle.MakeResize(PanelMainT.Size)
                    uCtrlSingle.BringToFront()
                    Cursor = Cursors.Default
                End If

                If oMNC.NameUserControl = "uCtrlNet" Then
                    Cursor = Cursors.WaitCursor
                    ' This is the same node as oSelect. Its GroupID picks the network to build.
                    Dim Parent As Var.MyNewChild = CType(trvMenu.SelectedNode.Tag, Var.MyNewChild)

                    If StrHW4Set.GPNetBatSigShown = False Then
                        'Check if a GP exists in this network:
                        Dim GPexists As Boolean = False
                        ' Looks for a unit with ID "g" in this group. If one is found, net columns
                        ' 22 and 23 are shown once, guarded by GPNetBatSigShown.
                        For iUnit = 1 To StrUnit.Length - 1
                            If StrUnit(iUnit).UnitGroupID = Parent.GroupID Then
                                If StrUnit(iUnit).sUnitID = "g" Then
                                    GPexists = True : Exit For
                                End If
                            End If
                        Next
                        If GPexists Then
                            'Show additional columns in a Net form
                            StrHW4Set.GPNetBatSigShown = True
                            StrNetzFild.FildVisible(22) = True
                            StrNetzFild.FildVisible(23) = True
                        End If
                    End If

                    ' The network's index is kept in iMyNet before StrTrv_.iMem is overwritten
                    ' with 1 further down.
                    iMyNet = StrTrv_.iMem
                    uCtrlNet.Left = 0
                    uCtrlNet.Top = 0
                    ' The net must be built for the group before it is sized, filled with data and
                    ' charted.
                    uCtrlNet.MakeNewNet(Parent.GroupID)
                    uCtrlNet.MakeResize(PanelMainT.Size)
                    uCtrlNet.pikData()
                    uCtrlNet.UpdateChart()
                    uCtrlNet.BringToFront()
                    uCtrlNet.LsVOnlineData.Focus()
                    StrTrv_.iMem = 1
                    Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            ' Remove followed by Add leaves exactly one subscription, whether or not the exception
            ' happened while the handler was detached.
            RemoveHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
            AddHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
            Cursor = Cursors.Default
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "MenuItens"
    Private Sub MenuItem450_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem450.Click
        Try
            ' With nobody logged in (no name, or the "no user" text that Load sets) and users with
            ' passwords, CheckCode(True) asks for the log-in instead of opening user setup.
            If NobodyLoggedIn() AndAlso UsersWithPassword() Then
                CheckCode(True)
            Else
                ' A new frmUser is created on each click and replaces the reference in UserSetup.
                ' It opens without blocking the main window.
                UserSetup = New frmUser
                UserSetup.Show()
                UserSetup.BringToFront()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Quit runs its checks in order: password, then a running master search (which refuses without
    ''' a message), then the close confirmation. Shutdown preprocessing runs before
    ''' Application.Exit. Exit raises FormClosing with a non-user reason, so those checks are not
    ''' repeated there, but USB unregistration and Trace.Close still run.
    ''' </summary>
    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Try
            If Not CheckPWBeforeQuit() Then
                Exit Sub
            End If
            If SearchMasterProcessing = True Then Exit Sub
            If Not VerifyFormClose() Then Exit Sub
            DoShutdownPreprocessing()
            Application.Exit()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem430_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem430.Click
        ShowOptionDialog()
    End Sub

    ''' <summary>
    ''' The options dialog's TestAlarm event starts a manual alarm test.
    ''' </summary>
    Private Sub OptionDialog_TestAlarm() Handles OptionDialog.TestAlarm
        m_Alarm.ManualTestAlarm()
    End Sub
#End Region


#Region "FormDesign"
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Try
            If uCtrlSingle IsNot Nothing Then
                uCtrlSingle.MakeResize(PanelMainT.Size)
            End If

            If uCtrlNet IsNot Nothing Then
                uCtrlNet.MakeResize(PanelMainT.Size)
            End If

            ' The first status label takes the width left over. Example: form 1000 and label2 200
            ' give 1000-200-30 = 770.
            ToolStripStatusLabel1.Width = Me.Width - (ToolStripStatusLabel2.Width) - 30

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub
#End Region

#Region " ToolStripMenu"
    Private Sub mnuSearchRS485_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchRS485.Click
        Dim options As New frmRS485Search

        ' The search runs only when the options dialog closes with OK.
        If options.ShowDialog() = DialogResult.OK Then
            Dim UserOptions As frmRS485Search.SearchOptions = options.UserSearchOptions
            SearchRS485New(UserOptions)
        End If
    End Sub

    Private Sub MenuItem220_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchAllSlaves(True)
    End Sub

    Private Sub mnuUpdateSlaves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateSlaves.Click
        ' Search menus pass True and Update menus pass False to the same routine, here and in the
        ' node and AC3011 pairs below.
        SearchAllSlaves(False)
    End Sub

    Private Sub mnuSearchNodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchNodes.Click
        SearchNodes(True)
    End Sub

    Private Sub mnuUpdateNodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateNodes.Click
        SearchNodes(False)
    End Sub

    Private Sub mnuSearchAC3011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearchAC3011.Click
        SearchAC3011(True)
    End Sub

    Private Sub mnuUpdateAC3011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateAC3011.Click
        SearchAC3011(False)
    End Sub

    Private Sub MenuItem460_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem460.Click
        Try
            Cursor = Cursors.WaitCursor
            ' A new calculator opens on each click, without blocking, and the cursor is reset
            ' after it is shown.
            Dim frmCalcTamp As New frmCalc
            frmCalcTamp.Show()
            frmCalcTamp.BringToFront()
            Cursor = Cursors.Default
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try
            Dim f As New Frmabout
            f.ShowDialog()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Try
            OpenFile()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem115.Click
        Try
            ' The tray icon becomes visible, with the window title as its text, before the form
            ' hides. The icon is then the visible way back to the window.
            NotifyIcon1.Visible = True
            NotifyIcon1.Text = Me.Text
            Me.Hide()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_MainForm)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem660_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem660.Click
        AskSupport()
    End Sub

#End Region

#Region "ToolStrip"

    ''' <summary>
    ''' Dispatches on each button's Tag string. The tests are independent Ifs, and tags compare
    ''' late-bound against the literals. Any exception is logged.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolBar1.ItemClicked
        Try
            If e.ClickedItem.Tag = "FileOpen" Then
                OpenFile()
            End If

            If e.ClickedItem.Tag = "OpenCalc" Then
                Dim frmCalcTamp As New frmCalc
                frmCalcTamp.Show()
                frmCalcTamp.BringToFront()
            End If

            If e.ClickedItem.Tag = "OpenUser" Then
                If NobodyLoggedIn() AndAlso UsersWithPassword() Then
                    CheckCode(True)
                Else
                    UserSetup = New frmUser
                    UserSetup.Show()
                    UserSetup.BringToFront()
                End If
            End If

            If e.ClickedItem.Tag = "OpenOption" Then
                ShowOptionDialog()
            End If

            ' Walks from the selected node up toward the root. It resets the zoom of the first
            ' control whose type name appears on a tag along the way.
            If e.ClickedItem.Tag = "DefaultView" And trvMenu.SelectedNode IsNot Nothing Then
                Dim ParentNode As System.Windows.Forms.TreeNode = trvMenu.SelectedNode
                Do While ParentNode IsNot Nothing
                    If ParentNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                        uCtrlSingle.ZoomInit()
                        Exit Do
                    ElseIf ParentNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                        uCtrlNet.ZoomInit()
                        Exit Do
                    End If
                    ParentNode = ParentNode.Parent
                Loop
            End If

            ' The roller and the alarm zone exclude each other. If the button was unchecked, an
            ' active alarm zone is hidden and rezoomed on both controls before the roller is
            ' enabled. If it was checked, the roller is disabled on both.
            If e.ClickedItem.Tag = "ShowRoller" Then
                If Not tbbChartShowRoller.Checked Then
                    If StrViewData.ShowAlarmZone Then
                        tbbChartShowAlarmZone.Checked = False
                        StrViewData.ShowAlarmZone = False
                        uCtrlSingle.HideAlarmZone()
                        uCtrlSingle.ZoomInit()
                        uCtrlNet.HideAlarmZone()
                        uCtrlNet.ZoomInit()
                    End If
                    uCtrlSingle.SetRoller(True)
                    uCtrlNet.SetRoller(True)
                Else
                    uCtrlSingle.SetRoller(False)
                    uCtrlNet.SetRoller(False)
                End If
            End If

            If e.ClickedItem.Tag = "AlarmZone" Then
                ' Turning the alarm zone on first disables the roller and unchecks its button. The
                ' network control uses its group alarm zone. Either way, both controls rezoom
                ' after the change.
                If Not tbbChartShowAlarmZone.Checked Then
                    uCtrlSingle.SetRoller(False)
                    uCtrlNet.SetRoller(False)
                    tbbChartShowRoller.Checked = False
                    StrViewData.ShowAlarmZone = True
                    uCtrlSingle.ShowAlarmZone()
                    uCtrlSingle.ZoomInit()
                    uCtrlNet.ShowGroupAlarmZone()
                    uCtrlNet.ZoomInit()
                Else
                    StrViewData.ShowAlarmZone = False
                    uCtrlSingle.HideAlarmZone()
                    uCtrlSingle.ZoomInit()
                    uCtrlNet.HideAlarmZone()
                    uCtrlNet.ZoomInit()
                End If
            End If

            If e.ClickedItem.Tag = "ClearChart" Then
                ' Clears every stored series, measurement, relay, battery and signal, for units
                ' from index 1 upward. The two controls then clear their displayed data.
                For i As Integer = 1 To StrMyUnitDB.Length - 1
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
                uCtrlSingle.ClearData()
                uCtrlNet.ClearData()
            End If

            If e.ClickedItem.Tag = "CreateReport" Then
                CreateReport()
            End If

            If e.ClickedItem.Tag = "DownloadDialog" Then
                StartDownloadManager()
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "FormClosing"
    ''' <summary>
    ''' Only a user-initiated close goes through the checks. A failed password or a running master
    ''' search cancels the close. Otherwise the user's confirmation decides, and shutdown
    ''' preprocessing runs only if the close proceeds. For other close reasons the checks are
    ''' skipped.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            If (e.CloseReason = CloseReason.UserClosing) Then
                If Not CheckPWBeforeQuit() Then
                    e.Cancel = True
                    Exit Sub
                End If
                If SearchMasterProcessing Then
                    e.Cancel = True
                Else
                    e.Cancel = Not VerifyFormClose()
                    If Not e.Cancel Then
                        DoShutdownPreprocessing()
                    End If
                End If

            End If
            ' USB notification unregistration and Trace.Close run only when the window is really
            ' closing, so a cancelled close leaves both active.
            If Not e.Cancel Then
                UsbNotification.UnregisterUsbDeviceNotification()
                Trace.Close()
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
