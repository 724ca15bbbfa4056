' Builds the navigation tree of the main form and keeps it in step with the group table
' IniFile.StrNetz and the unit table strUnit. setTreeView nests groups by parent group ID and puts
' each unit under its group or at the top level. On the way it repairs the tables: duplicate group
' IDs, dangling parent or unit group IDs, and old links that use a group name. AddNode picks a
' node builder from a unit's ID letter and numeric type, and the builders attach child nodes whose
' tags name the form to open. Every node's Tag is a Var.MyNewChild, and the search methods read
' its FormTypeName, iMemPos and GroupID to find nodes again after a rebuild.
Imports HW4.Var
Imports System.Windows.Forms
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole tree and then selects again the group or unit that was selected before;
    ''' pass Nothing to skip that. Only a group or unit node is remembered, so if a function or
    ''' probe node was selected, none is selected again. Errors are only logged, and the tree keeps
    ''' what was built up to that point.
    ''' </summary>
    Private Sub setTreeView(ByVal selectedNode As TreeNode)
        Dim ClearNoSelectedNode As Boolean
        Dim FoundNetIndex As Integer = -1
        Dim FoundUnitIndex As Integer = -1

        ' Handlers are detached for the rebuild, so neither clearing the nodes (under Mono it
        ' collapses them) nor the expansion of the stored groups below stores a group's state,
        ' and the selection below raises no AfterSelect. They are attached again at the end; the
        ' expand handler before the selection, so a group that selecting a unit again opens is
        ' stored open.
        RemoveHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
        RemoveHandler trvMenu.AfterCollapse, AddressOf trvMenu_AfterCollapse
        RemoveHandler trvMenu.AfterExpand, AddressOf trvMenu_AfterExpand
        Try
            If selectedNode Is Nothing Then ClearNoSelectedNode = True
            If (selectedNode IsNot Nothing) Then
                ' Tag is read late-bound. A group is remembered by its GroupID and a unit by its
                ' slot in strUnit, because the node objects themselves are replaced below.
                If selectedNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    FoundNetIndex = selectedNode.Tag.GroupID
                Else
                    If selectedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                        FoundUnitIndex = selectedNode.Tag.iMemPos
                    End If
                End If
            End If
            trvMenu.BeginUpdate()
            ' Main Basis Tree
            trvMenu.Nodes.Clear()
            ' netSortList maps a sort key to a StrNetz slot. DictGroupNodes maps a group ID to the
            ' group's new node and is the lookup for parents, units and expansion below.
            Dim netSortList As SortedList(Of String, Integer) = New SortedList(Of String, Integer)()
            Dim DictGroupNodes As Dictionary(Of Integer, TreeNode) = New Dictionary(Of Integer, TreeNode)()

            ' Slot 0 of StrNetz is never used as a group, so a table of length 0 or 1 gives no
            ' group nodes.
            If (IniFile.StrNetz.Length >= 2) Then
                For i As Integer = 1 To IniFile.StrNetz.Length - 1
                    ' The loop index is appended at five digits so every key is distinct, because
                    ' SortedList.Add throws on a duplicate key. Example: two groups named "Lab" at
                    ' slots 3 and 7 become "Lab00003" and "Lab00007", and "Hall 1" at slot 12 and
                    ' "Hall 11" at slot 2 become "Hall 100012" and "Hall 1100002".
                    netSortList.Add(IniFile.StrNetz(i).sNetzName & Format(i, "00000"), i)
                Next
                ' add nodes for groups
                For Each index As Integer In netSortList.Values
                    ' The tag keeps the StrNetz slot as iMemPos and the group ID as GroupID; the
                    ' placing loop below reads the slot back.
                    Dim nn = New TreeNode(IniFile.StrNetz(index).sNetzName)
                    nn.Tag = New Var.MyNewChild(GetType(UCtrlNet), True, "uCtrlNet", index, 0, IniFile.StrNetz(index).iNetzGroup)
                    nn.ImageIndex = 0
                    nn.SelectedImageIndex = 0
                    ' set groupID for this group
                    If (DictGroupNodes.ContainsKey(IniFile.StrNetz(index).iNetzGroup)) Then
                        ' An ID already held by a group earlier in name order is replaced by the
                        ' ID from GetNextFreeGroupID. The new ID is written to both the table and
                        ' the tag. Example: two groups with ID 4 keep 4 for the lower sort key and
                        ' give the other one a new ID.
                        IniFile.StrNetz(index).iNetzGroup = GetNextFreeGroupID()
                        CType(nn.Tag, Var.MyNewChild).GroupID = IniFile.StrNetz(index).iNetzGroup
                    End If
                    DictGroupNodes.Add(IniFile.StrNetz(index).iNetzGroup, nn)
                Next

                ' add all subgroups to tree
                For Each gn As KeyValuePair(Of Integer, TreeNode) In DictGroupNodes
                    ' A ParentGroupID of 0 means top level. A parent ID that is not among the
                    ' groups is reset to 0 in the table, so the group stays at top level from now
                    ' on.
                    Dim memPos = CType(gn.Value.Tag, Var.MyNewChild).iMemPos
                    Dim pGID = IniFile.StrNetz(memPos).ParentGroupID
                    If (pGID = 0) Then
                        trvMenu.Nodes.Add(gn.Value)
                    Else
                        If Not DictGroupNodes.ContainsKey(pGID) Then
                            ' Parent Node does not exist, Add to RootNode
                            IniFile.StrNetz(memPos).ParentGroupID = 0
                            trvMenu.Nodes.Add(gn.Value)
                        Else
                            ' When CheckIfNodeContainsChild returns True for this group and its
                            ' parent's node, the group is not nested. It goes to top level
                            ' instead, and its ParentGroupID is cleared.
                            If Not CheckIfNodeContainsChild(gn.Value, DictGroupNodes(pGID)) Then
                                DictGroupNodes(pGID).Nodes.Add(gn.Value)
                            Else
                                IniFile.StrNetz(memPos).ParentGroupID = 0
                                trvMenu.Nodes.Add(gn.Value)
                            End If
                        End If
                    End If
                Next

            End If
            ' Units from slot 1 are ordered by the field chosen in StrHW4Set.iTreeSortMode, with
            ' the slot appended at five digits. Example: in name mode, "Dryer" at slot 4 and
            ' "Dryer" at slot 9 give "Dryer00004" and "Dryer00009", and slot 4 comes first.
            Dim Sortlist2 As SortedList(Of String, Integer) = New SortedList(Of String, Integer)()
            'Sort Units
            For i As Integer = 1 To strUnit.Length - 1
                Dim Sortname As String = ""
                Select Case StrHW4Set.iTreeSortMode
                    Case IniFile.eTreeSortMode.UnitName
                        Sortname = strUnit(i).sUnitsName & Format(i, "00000")
                    Case IniFile.eTreeSortMode.UnitType
                        Sortname = strUnit(i).UnitTypeName & Format(i, "00000")
                    Case IniFile.eTreeSortMode.UnitSerialNumber
                        Sortname = strUnit(i).sUnitSerialNumber & Format(i, "00000")
                    Case IniFile.eTreeSortMode.UnitAddress
                        Sortname = strUnit(i).sUnitInterfaceAdr & Format(i, "00000")
                End Select
                Sortlist2.Add(Sortname, i)
            Next
            'Add UnitNodes to Tree
            For Each index As Integer In Sortlist2.Values
                Dim unittodeviceroot As Boolean
                unittodeviceroot = False
                ' AddNode appends the unit, so LastNode is taken as the new unit node. It is
                ' expanded if stored open and tagged with its group ID.
                If strUnit(index).UnitGroupID > 0 Then
                    ' Unit node from new version (strUnit.UnitGroupID > 0)
                    If DictGroupNodes.ContainsKey(strUnit(index).UnitGroupID) Then
                        Dim foundnode As TreeNode = DictGroupNodes(strUnit(index).UnitGroupID)
                        AddNode(foundnode.Nodes, index)
                        If strUnit(index).Expanded Then
                            foundnode.LastNode.Expand()
                        End If
                        CType(foundnode.LastNode.Tag, Var.MyNewChild).GroupID = strUnit(index).UnitGroupID
                        unittodeviceroot = True
                    Else
                        ' Group nicht mehr vorhanden also auf aktuellen Rootknoten legen
                        unittodeviceroot = False
                        ' The group no longer exists, so the unit is unlinked in the table and
                        ' goes to the top level.
                        strUnit(index).UnitGroupID = 0
                    End If
                Else
                    ' Old version: Unit Node with groupname and no groupid, add to subgroup if exists
                    If strUnit(index).sUnitGroup > "" Then
                        ' A unit linked by group name only goes under the first group node in
                        ' DictGroupNodes with exactly that text, and its link moves over to that
                        ' group's ID. The name is cleared whether or not a match was found, so the
                        ' next rebuild uses the ID or the top level.
                        For Each kv As KeyValuePair(Of Integer, TreeNode) In DictGroupNodes
                            If strUnit(index).sUnitGroup.Equals(kv.Value.Text) Then
                                strUnit(index).UnitGroupID = kv.Key
                                AddNode(kv.Value.Nodes, index)
                                If strUnit(index).Expanded Then
                                    kv.Value.LastNode.Expand()
                                End If
                                CType(kv.Value.LastNode.Tag, Var.MyNewChild).GroupID = kv.Key
                                unittodeviceroot = True
                                Exit For
                            End If
                        Next
                        strUnit(index).sUnitGroup = ""
                    Else
                        unittodeviceroot = False
                    End If
                End If
                ' Units with no group, a missing group or an unmatched name are appended at top
                ' level, after all top-level groups.
                If Not unittodeviceroot Then
                    AddNode(trvMenu.Nodes, index)
                    If strUnit(index).Expanded Then
                        trvMenu.Nodes(trvMenu.Nodes.Count - 1).Expand()
                    End If
                End If
            Next
            ' Expand all new groups
            For i As Integer = 0 To netSortList.Count - 1
                ' Groups are expanded after their units are placed and while AfterExpand is still
                ' detached, so the stored state is restored without being written back.
                If strNetz(netSortList.Values(i)).Expanded Then
                    DictGroupNodes(strNetz(netSortList.Values(i)).iNetzGroup).Expand()
                End If
            Next
            AddHandler trvMenu.AfterExpand, AddressOf trvMenu_AfterExpand
            refreshTrvPic()
            If Not ClearNoSelectedNode Then
                ' select node again
                If FoundNetIndex > -1 Then
                    ' Each top-level node is searched. The unit search descends through groups but
                    ' never into a unit's own children.
                    For Each tn As TreeNode In trvMenu.Nodes
                        FindAndSelectGroupNode(FoundNetIndex, tn)
                    Next
                ElseIf FoundUnitIndex > -1 Then
                    For Each tn As TreeNode In trvMenu.Nodes
                        FindAndSelectDeviceNode(FoundUnitIndex, tn)
                    Next
                End If
            End If

            'Update UnitPositionsForSwitchBoard
            UpdateUnitPositions()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            trvMenu.EndUpdate()
            AddHandler trvMenu.AfterSelect, AddressOf trvMenu_AfterSelect
            AddHandler trvMenu.AfterCollapse, AddressOf trvMenu_AfterCollapse
            ' If an exception came before the handler was attached above, this RemoveHandler does
            ' nothing, and the handler still ends up attached once.
            RemoveHandler trvMenu.AfterExpand, AddressOf trvMenu_AfterExpand ' once, also if attached above
            AddHandler trvMenu.AfterExpand, AddressOf trvMenu_AfterExpand
        End Try
    End Sub
    ''' <summary>
    ''' Geht rekursiv durch alle Nodes und sucht den Knoten, der das passende Device hat. Setzt den Knoten auf SelectedNode im trvMenu
    ''' </summary>
    ''' <param name="iMemPos">Gesuchter Deviceindex</param>
    ''' <param name="StartNode">Startknoten der Suche</param>
    Private Sub FindAndSelectDeviceNode(ByVal iMemPos As Integer, ByRef StartNode As TreeNode)
        'not beautiful code but less complexity
        If StartNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
            'Single unit gefunden
            If StartNode.Tag.iMemPos = iMemPos Then
                ' Exit Sub ends only this call, and the callers keep looping over the remaining
                ' nodes. setTreeView adds each unit slot at most once, so at most one node matches
                ' after a rebuild.
                trvMenu.SelectedNode = StartNode
                Exit Sub
            End If
            'ansonsten weitersuchen
        Else
            ' Only group nodes are descended into; the function and probe nodes under a unit are
            ' never searched.
            If StartNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                For Each tn As TreeNode In StartNode.Nodes
                    FindAndSelectDeviceNode(iMemPos, tn)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Geht rekursiv durch alle Nodes und sucht den Knoten, der die gesuchte Gruppe hat. Setzt den Knoten auf SelectedNode im trvMenu
    ''' </summary>
    ''' <param name="GroupID">Gesuchte GroupID</param>
    ''' <param name="StartNode">Startknoten der Suche</param>
    Private Sub FindAndSelectGroupNode(ByVal groupID As Integer, ByRef StartNode As TreeNode)
        'not beautiful code but less complexity
        If StartNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
            ' A matching group is selected and its subgroups are not searched. Unit nodes are
            ' passed over because they are not groups.
            If StartNode.Tag.GroupID = groupID Then
                trvMenu.SelectedNode = StartNode
                Exit Sub
            Else
                For Each tn As TreeNode In StartNode.Nodes
                    FindAndSelectGroupNode(groupID, tn)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the node for strUnit(index), with the builder chosen by the case-sensitive ID letter
    ''' and, for some letters, Val of sUnitType. Branches are tested in order. An ID that matches no
    ''' branch, or an "E" or "P" unit whose type fits none of its cases, adds no node.
    ''' </summary>
    Private Sub AddNode(ByVal nodes As TreeNodeCollection, ByVal index As Integer)
        Dim iUnitIndex As Integer = index
        If strUnit(iUnitIndex).sUnitID = "L" Then
            nodes.Add(NewTreeViewUnit(iUnitIndex))
        ElseIf (strUnit(iUnitIndex).sUnitID = "K") Then
            nodes.Add(NewHygroLog2Unit(iUnitIndex))
        ElseIf (strUnit(iUnitIndex).sUnitID = "D") Then
            nodes.Add(NewDigiInterface(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "A" Then
            nodes.Add(NewAlarmUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "S" Then
            nodes.Add(NewHygrostat(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "H" AndAlso Val(strUnit(iUnitIndex).sUnitType) \ 10 = 8 Then
            nodes.Add(NewHP23Unit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "H" AndAlso Val(strUnit(iUnitIndex).sUnitType) = 78 Then
            nodes.Add(NewHM77Unit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "H" Then
            Dim t As Integer = Val(strUnit(iUnitIndex).sUnitType)
            nodes.Add(NewHFUnit(iUnitIndex, t))
        ElseIf strUnit(iUnitIndex).sUnitID = "P" AndAlso Val(strUnit(iUnitIndex).sUnitType) = 22 Then
            Dim t As Integer = Val(strUnit(iUnitIndex).sUnitType)
            nodes.Add(NewHFUnit(iUnitIndex, t))
        ElseIf strUnit(iUnitIndex).sUnitID = "P" AndAlso Val(strUnit(iUnitIndex).sUnitType) = 23 Then
            nodes.Add(NewHP23Unit(iUnitIndex))
        ElseIf (strUnit(iUnitIndex).sUnitID = "F") AndAlso (Val(strUnit(iUnitIndex).sUnitType) = 120 Or Val(strUnit(iUnitIndex).sUnitType) = 121) Then
            nodes.Add(NewHL20Unit(iUnitIndex))
        ElseIf (strUnit(iUnitIndex).sUnitID = "F") AndAlso (Val(strUnit(iUnitIndex).sUnitType) = 110) Then
            nodes.Add(NewAwThermUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "F" Then
            nodes.Add(NewRoPcbUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "G" Then
            nodes.Add(NewDalreFenUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "g" Then
            nodes.Add(NewDalreFenUnitFG2(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "T" Then
            nodes.Add(NewHygroLabUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "E" Then
            If (Val(strUnit(iUnitIndex).sUnitType) >= 40 And Val(strUnit(iUnitIndex).sUnitType) <= 49) Then
                nodes.Add(NewPF4Unit(iUnitIndex))
            ElseIf (Val(strUnit(iUnitIndex).sUnitType) >= 50 And Val(strUnit(iUnitIndex).sUnitType) <= 59) Then
                nodes.Add(NewPF4WHC2Unit(iUnitIndex))
            ElseIf (Val(strUnit(iUnitIndex).sUnitType) >= 60 And Val(strUnit(iUnitIndex).sUnitType) <= 69) Then
                nodes.Add(NewThermoHygroStatUnit(iUnitIndex))
            End If
        ElseIf strUnit(iUnitIndex).sUnitID = "f" Then
            nodes.Add(NewLowDpUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "d" Then
            nodes.Add(NewAWDDmsUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "a" Then
            nodes.Add(NewAZHLUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "C" Then
            nodes.Add(NewCRPUnit(iUnitIndex))
        ElseIf strUnit(iUnitIndex).sUnitID = "c" Then
            nodes.Add(NewCRP1Unit(iUnitIndex))
        ElseIf "mMuUbBiIR012356".IndexOf(strUnit(iUnitIndex).sUnitID) >= 0 Then
            nodes.Add(NewFlexUnit(iUnitIndex))
        End If
    End Sub
    ''' <summary>
    ''' Builds a unit node tagged uCtrlSingle with the unit slot, sets its image from the unit ID,
    ''' and adds four function children. Their labels come from keys 000001 to 000004, and their
    ''' tags carry the form type and the same slot. On an error it logs and returns Nothing.
    ''' </summary>
    Private Function NewTreeViewUnit(ByVal MemIndex As Integer) As TreeNode
        Try


            Dim trvRoom As New TreeNode
            trvRoom.Text = GetNodeText(MemIndex)
            trvRoom.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            'Bild bestimmen
            SetDeviceImage(trvRoom, True, strUnit(MemIndex).sUnitID, "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)
            Dim Node As New TreeNode
            Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
            Node.Tag = New Var.MyNewChild(GetType(frmsys), False, "", MemIndex, 0, 0)
            Node.ImageIndex = 3 : Node.SelectedImageIndex = 3
            trvRoom.Nodes.Add(Node)

            Node = New TreeNode
            Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000002")
            Node.Tag = New Var.MyNewChild(GetType(frmProgrammingNT), False, "", MemIndex, 0, 0)
            Node.ImageIndex = 5 : Node.SelectedImageIndex = 5
            trvRoom.Nodes.Add(Node)

            Node = New TreeNode
            Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000003")
            Node.Tag = New Var.MyNewChild(GetType(frmExplorer), False, "", MemIndex, 0, 0)
            Node.ImageIndex = 4 : Node.SelectedImageIndex = 4
            trvRoom.Nodes.Add(Node)

            Node = New TreeNode
            Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000004")
            Node.Tag = New Var.MyNewChild(GetType(frmAdjust), False, "", MemIndex, 0, 0)
            Node.ImageIndex = 6 : Node.SelectedImageIndex = 6
            trvRoom.Nodes.Add(Node)

            Return trvRoom
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return Nothing
        End Try
    End Function

    Private Sub AddSubNodes(ByVal NodeRef As TreeNode, ByVal MemIndex As Integer, ByVal Probe As Integer)
        Try
            Dim Node As New TreeNode
            Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000005") + " " + Format(Probe + 1, "")
            ' The String type in the tag marks a probe node; SearchProbeNode looks for exactly
            ' this type name together with the unit index. The label shows Probe + 1, so probe 0
            ' reads as 1.
            Node.Tag = New Var.MyNewChild(GetType(String), True, "uCtrlSingle", MemIndex, 0, 0)

            'Bild bestimmen
            SetDeviceImage(Node, True, IIf(StrMyUnitDB(MemIndex).MyData.Probe(Probe).ProbeId = Chr(0), "F", StrMyUnitDB(MemIndex).MyData.Probe(Probe).ProbeId), "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)

            ' A probe ID of Chr(0) is shown with the "F" image. The node is added first. It then
            ' becomes analog, with suffix 000008 and no children, only when AlarmSettings has an
            ' entry for this probe marked analog; otherwise it gets the function children.
            NodeRef.Nodes.Add(Node)

            If StrMyUnitDB(MemIndex).AlarmSettings IsNot Nothing AndAlso StrMyUnitDB(MemIndex).AlarmSettings.Length > Probe AndAlso StrMyUnitDB(MemIndex).AlarmSettings(Probe).IsAnalogProbe Then
                Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000005") + " " + Format(Probe + 1, "") + " " + INI.ReadLanguageFile("[form.function.NT]", "000008")
            Else
                AddProbeSubNodes(Node, MemIndex, Probe)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a view, a log and an adjust child, each tagged with the unit index and probe number. A
    ''' probe whose ID is "f" gets frmLowDp and frmAdjustLowDp and no log child. UpdateProbeNode
    ''' reuses this when a probe turns from analog to normal.
    ''' </summary>
    Private Sub AddProbeSubNodes(ByVal ProbeNode As TreeNode, ByVal memIndex As Integer, ByVal Probe As Integer)
        Dim t1 As Type = GetType(frmRoPcb)
        Dim t2 As Type = GetType(frmRoPcbLog)
        Dim t3 As Type = GetType(frmAdjust2)
        If StrMyUnitDB(memIndex).MyData.Probe(Probe).ProbeId = "f"c Then
            t1 = GetType(frmLowDp)
            t2 = Nothing
            t3 = GetType(frmAdjustLowDp)
        End If

        ' A child is added only when its type is set, which is how the "f" case drops the log
        ' entry.
        If t1 IsNot Nothing Then
            Dim SubNode As New TreeNode
            SubNode.Text = INI.ReadLanguageFile("[form.function.NT]", "000006")
            SubNode.Tag = New Var.MyNewChild(t1, False, "", memIndex, Probe, 0)
            SubNode.ImageIndex = 3 : SubNode.SelectedImageIndex = 3
            ProbeNode.Nodes.Add(SubNode)
        End If

        If t2 IsNot Nothing Then
            Dim SubNode As New TreeNode
            SubNode.Text = INI.ReadLanguageFile("[form.function.NT]", "000007")
            SubNode.Tag = New Var.MyNewChild(t2, False, "", memIndex, Probe, 0)
            SubNode.ImageIndex = 5 : SubNode.SelectedImageIndex = 5
            ProbeNode.Nodes.Add(SubNode)
        End If

        If t3 IsNot Nothing Then
            Dim SubNode As New TreeNode
            SubNode.Text = INI.ReadLanguageFile("[form.function.NT]", "000004")
            SubNode.Tag = New Var.MyNewChild(t3, False, "", memIndex, Probe, 0)
            SubNode.ImageIndex = 6 : SubNode.SelectedImageIndex = 6
            ProbeNode.Nodes.Add(SubNode)
        End If
    End Sub
    ''' <summary>
    ''' Returns the probe-th (zero-based) probe node of unit memIndex, searching groups and units
    ''' recursively, or Nothing if there is none. aktProbe counts per collection, so probe 1 returns
    ''' the second String-tagged node with this unit index in one collection.
    ''' </summary>
    Private Function SearchProbeNode(ByVal nodes As TreeNodeCollection, ByVal memIndex As Integer, ByVal probe As Integer) As TreeNode
        Dim aktProbe As Integer
        For Each node As TreeNode In nodes
            Dim info As Var.MyNewChild = CType(node.Tag, Var.MyNewChild)
            If info.FormTypeName = "HW4.UCtrlNet" Then
                Dim childNode As TreeNode = SearchProbeNode(node.Nodes, memIndex, probe)
                If childNode IsNot Nothing Then
                    Return childNode
                End If
            ElseIf info.FormTypeName = "HW4.uCtrlSingle" Then
                Dim childNode As TreeNode = SearchProbeNode(node.Nodes, memIndex, probe)
                If childNode IsNot Nothing Then
                    Return childNode
                End If
            ElseIf info.FormTypeName = "System.String" AndAlso info.iMemPos = memIndex Then
                If aktProbe = probe Then
                    Return node
                End If
                aktProbe += 1
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Switches one probe node between analog display (suffix label, no children) and normal
    ''' display (plain label with function children). Off the UI thread it runs itself again through
    ''' Invoke, which waits until the UI thread has finished.
    ''' </summary>
    Private Sub UpdateProbeNode(ByVal isAnalog As Boolean, ByVal memIndex As Integer, ByVal probe As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() UpdateProbeNode(isAnalog, memIndex, probe))
            Exit Sub
        End If
        ' probe counts all of the unit's probes, so it is turned into a position among the probe
        ' nodes. One is subtracted for each lower probe that ProbeVisible marks absent, or for
        ' every lower probe on an "E" unit of type 50 to 59. Example: probe 3 with probe 1 hidden
        ' gives position 2; on such an "E" unit it gives 0.
        Dim aktProbe As Integer = probe
        For i As Integer = 0 To probe - 1
            If Not StrUnit(memIndex).ProbeVisible(i) Then
                'Sonde nicht vorhanden
                aktProbe = aktProbe - 1
            ElseIf StrUnit(memIndex).sUnitID = "E" And Val(StrUnit(memIndex).sUnitType) >= 50 And Val(StrUnit(memIndex).sUnitType) <= 59 Then
                'Sonde nicht vorhanden
                aktProbe = aktProbe - 1
            End If
        Next

        Dim node As TreeNode = SearchProbeNode(trvMenu.Nodes, memIndex, aktProbe)
        If node IsNot Nothing Then
            ' The node changes only when its children do not fit the requested kind, so a repeated
            ' call leaves it alone. The label still uses probe + 1, not the position.
            If isAnalog And (node.Nodes IsNot Nothing AndAlso node.Nodes.Count > 0) Then
                node.Text = INI.ReadLanguageFile("[form.function.NT]", "000005") + " " + Format(probe + 1, "") + " " + INI.ReadLanguageFile("[form.function.NT]", "000008")
                node.Nodes.Clear()
            ElseIf Not isAnalog And (node.Nodes Is Nothing OrElse node.Nodes.Count = 0) Then
                node.Text = INI.ReadLanguageFile("[form.function.NT]", "000005") + " " + Format(probe + 1, "")
                AddProbeSubNodes(node, memIndex, probe)
            End If
            'Anzeige der Sensorbezeichnung im Treenode
            If Not isAnalog And (node.Nodes IsNot Nothing And node.Nodes.Count > 0) And (StrUnit(memIndex).sUnitID = "E" And Val(StrUnit(memIndex).sUnitType) >= 50 And Val(StrUnit(memIndex).sUnitType) <= 59) Then
                ' On an "E" unit of type 50 to 59, a normal probe node always ends with the plain
                ' label, also when it already had children and was left untouched above.
                node.Text = INI.ReadLanguageFile("[form.function.NT]", "000005") + " " + Format(probe + 1, "")
            End If
        End If
    End Sub
End Class
