' Builds and maintains the unit tree shown in the main form's tree view. Each New… factory builds
' one unit's top node, tagged for uCtrlSingle with the unit's index into StrUnit, and adds child
' nodes tagged with the form types they open. GetNodeText derives every unit label from StrUnit
' and StrMyUnitDB according to StrHW4Set.iTreeViewMode. SetInstrumentView and SetInstrumentSort
' store a new mode, sync the menu check marks and rebuild through setTreeView, while
' UpdateTreeviewNode only relabels existing nodes. Virtual_Unit replaces the unit arrays with a
' single offline unit at index 1, and the group helpers append to StrNetz and persist it through
' INI.WriteIniFile.
Imports IxlaVia

Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows-Form-Klassenkonstruktionscode "

#End Region


#Region "PUBLIC ROUTINES"
	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates a new CRP Unit Node
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewCRPUnit(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		' Builds the unit node, then a settings child and an adjust child, then probe subnodes
		' only when probe slot 1 is visible; any exception is logged and Nothing is returned
		' instead of a node.
		Try
			Dim Ctrl As New TreeNode()

			Ctrl.Text = Me.GetNodeText(MemIndex)
			' UpdateTreeviewNodeRecursive relabels only nodes whose tag reports FormTypeName
			' "HW4.uCtrlSingle", and ChangeNodeText reads the unit index back from the tag's
			' iMemPos, so every unit node needs this kind of tag.
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			' CChar keeps only the first character of the unit ID; together with the unit type it
			' selects the device icon, shown with no alarm level.
			SetDeviceImage(Ctrl, True, CChar(StrUnit(MemIndex).sUnitID), StrUnit(MemIndex).sUnitType, Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmCRP), False, "", MemIndex, 0, 0)
			' Child icons are fixed image-list positions set directly: 3 for the settings child
			' and 6 for the adjust child.
			Node.ImageIndex = 3
			Node.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node)

			Dim Node1 As New TreeNode()
			Node1.Text = INI.ReadLanguageFile("[form.function.NT]", "000004")
			Node1.Tag = New MyNewChild(GetType(Global.HW4.frmAdjustCRP), False, "", MemIndex, 0, 0)
			Node1.ImageIndex = 6
			Node1.SelectedImageIndex = 6
			Ctrl.Nodes.Add(Node1)

			' The slot checked here and the slot passed to AddSubNodes are the same (1), while the
			' CRP1 variant uses slot 0.
			If StrUnit(MemIndex).ProbeVisible(1) Then
				AddSubNodes(Ctrl, MemIndex, 1)
			End If
			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function


	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates a new CRP1 Unit Node
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewCRP1Unit(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		' Same shape as NewCRPUnit, but with no adjust child, frmCRP1 as the settings form and
		' probe slot 0.
		Try
			Dim Ctrl As New TreeNode()

			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			SetDeviceImage(Ctrl, True, CChar(StrUnit(MemIndex).sUnitID), StrUnit(MemIndex).sUnitType, Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmCRP1), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 3
			Node.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node)

			If StrUnit(MemIndex).ProbeVisible(0) Then
				AddSubNodes(Ctrl, MemIndex, 0)
			End If
			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates the digi interface CRl device
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewDigiInterface(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		' Ctrl is created before the Try, but the Catch still returns Nothing, so failure behaves
		' as in the other factories.
		Dim Ctrl As New TreeNode()
		Try
			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			' The icon comes from the fixed ID 'D' and type "0", not from the stored unit ID and
			' type.
			SetDeviceImage(Ctrl, True, "D"c, "0", Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmDigiInterface), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 3
			Node.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node)

			Dim Node1 As New TreeNode()
			Node1.Text = INI.ReadLanguageFile("[form.function.NT]", "000004")
			' The adjust child opens the generic frmAdjust rather than frmAdjustCRP.
			Node1.Tag = New MyNewChild(GetType(Global.HW4.frmAdjust), False, "", MemIndex, 0, 0)
			Node1.ImageIndex = 6
			Node1.SelectedImageIndex = 6
			Ctrl.Nodes.Add(Node1)

			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates a new Hygrostat Node
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewHygrostat(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		Dim Ctrl As New TreeNode()
		Try
			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			' A fixed 'S' ID with type "0" selects the icon, independent of StrUnit.
			SetDeviceImage(Ctrl, True, "S"c, "0", Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmHygroStat), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 3
			Node.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node)

			Dim Node1 As New TreeNode()
			Node1.Text = INI.ReadLanguageFile("[form.function.NT]", "000004")
			Node1.Tag = New MyNewChild(GetType(Global.HW4.frmAdjust), False, "", MemIndex, 0, 0)
			Node1.ImageIndex = 6
			Node1.SelectedImageIndex = 6
			Ctrl.Nodes.Add(Node1)

			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates the A-card AC3 Unit Node
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewAlarmUnit(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		Dim Ctrl As New TreeNode()
		Try
			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			' A fixed 'A' ID selects the icon, and this unit gets only the settings child.
			SetDeviceImage(Ctrl, True, "A"c, "0", Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmAlarmCard2), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 3
			Node.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node)
			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function creates New Precision GPL and GPL in wireless Unit Nodes
	''' </summary>
	''' ----------------------------------------------------------------------------
	Private Function NewDalreFenUnit(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		' Children are added in the order fast configuration (image 56), settings (image 3), log
		' (image 5); the first label comes from the [form.frmFastConfLogger] language section, not
		' from [form.function.NT].
		Dim Ctrl As New TreeNode()
		Try
			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			SetDeviceImage(Ctrl, True, CChar(StrUnit(MemIndex).sUnitID), StrUnit(MemIndex).sUnitType, Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.frmFastConfLogger]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmFastConfLogger), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 56
			Node.SelectedImageIndex = 56
			Ctrl.Nodes.Add(Node)

			Dim Node1 As New TreeNode()
			Node1.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node1.Tag = New MyNewChild(GetType(Global.HW4.frmGpl), False, "", MemIndex, 0, 0)
			Node1.ImageIndex = 3
			Node1.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node1)

			Dim Node2 As New TreeNode()
			Node2.Text = INI.ReadLanguageFile("[form.function.NT]", "000007")
			Node2.Tag = New MyNewChild(GetType(Global.HW4.frmGplLog), False, "", MemIndex, 0, 0)
			Node2.ImageIndex = 5
			Node2.SelectedImageIndex = 5
			Ctrl.Nodes.Add(Node2)
			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Same three children as NewDalreFenUnit, differing only in the FG2 form types behind the
	''' settings and log nodes.
	''' </summary>
	Private Function NewDalreFenUnitFG2(ByVal MemIndex As Integer) As System.Windows.Forms.TreeNode
		Dim Ctrl As New TreeNode()
		Try
			Ctrl.Text = Me.GetNodeText(MemIndex)
			Ctrl.Tag = New MyNewChild(GetType(Global.HW4.uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)
			SetDeviceImage(Ctrl, True, CChar(StrUnit(MemIndex).sUnitID), StrUnit(MemIndex).sUnitType, Global.HW4.Alarm.eAlarmLevel.NO_LEVEL)

			Dim Node As New TreeNode()
			Node.Text = INI.ReadLanguageFile("[form.frmFastConfLogger]", "000001")
			Node.Tag = New MyNewChild(GetType(Global.HW4.frmFastConfLogger), False, "", MemIndex, 0, 0)
			Node.ImageIndex = 56
			Node.SelectedImageIndex = 56
			Ctrl.Nodes.Add(Node)

			Dim Node1 As New TreeNode()
			Node1.Text = INI.ReadLanguageFile("[form.function.NT]", "000001")
			Node1.Tag = New MyNewChild(GetType(Global.HW4.frmGplFG2), False, "", MemIndex, 0, 0)
			Node1.ImageIndex = 3
			Node1.SelectedImageIndex = 3
			Ctrl.Nodes.Add(Node1)

			Dim Node2 As New TreeNode()
			Node2.Text = INI.ReadLanguageFile("[form.function.NT]", "000007")
			Node2.Tag = New MyNewChild(GetType(Global.HW4.frmGplLogFG2), False, "", MemIndex, 0, 0)
			Node2.ImageIndex = 5
			Node2.SelectedImageIndex = 5
			Ctrl.Nodes.Add(Node2)
			Return Ctrl
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			Return Nothing
		End Try
	End Function


	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Sub implements virtual unit L to work whithout hardware.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Sub Virtual_Unit(ByVal FistTime As Boolean)
		' ReDim without Preserve discards every loaded unit, so afterwards the placeholder is the
		' only unit, at index 1; index 0 of StrUnit is left unassigned.
		Try
			ReDim StrUnit(1)
			StrUnit(1) = New DeviceSettings()

			ReDim StrMyUnitDB(1)

			' Points the current memory index at the single placeholder unit.
			StrTrv_.iMem = 1
			StrUnit(1).sUnitGroup = ""
			StrUnit(1).iUnitPos = 1
			StrUnit(1).sUnitID = "L"
			StrUnit(1).sUnitsName = INI.ReadLanguageFile("[HW4.Main]", "000006")
			' FistTime only chooses the serial label ("HW4 Offline" or "HW4"), which is also
			' copied into StrMyUnitDB below.
			If FistTime = True Then
				StrUnit(1).sUnitSerialNumber = "HW4 Offline"
			End If
			If FistTime = False Then
				StrUnit(1).sUnitSerialNumber = "HW4"
			End If

			StrUnit(1).byUnitAddress = CByte("0")
			StrUnit(1).iUnitInterface = 0
			StrUnit(1).sUnitInterfaceAdr = "1"
			StrUnit(1).sUnitBaudrate = CStr(57600)
			StrUnit(1).bAvailable = False
			StrUnit(1).bSeeF1FormProgNT = True

			Dim count As Integer
			' The count is taken before the Add, so it equals the index of the node about to be
			' appended; with 2 existing top nodes the new one is Nodes(2).
			count = trvMenu.GetNodeCount(False)

			' For license ID 20 the placeholder is reconfigured as unit 'F', type "5", on
			' interface 1 at 19200 baud and built by NewRoPcbUnit with image 6; otherwise
			' NewTreeViewUnit builds it with image 7.
			If StrLiscense.ByLiscenseID = 20 Then
				StrUnit(1).iUnitInterface = 1
				StrUnit(1).sUnitInterfaceAdr = "0"
				StrUnit(1).sUnitID = "F"
				StrUnit(1).sUnitType = "5"
				StrUnit(1).sUnitBaudrate = CStr(19200)

				trvMenu.Nodes.Add(NewRoPcbUnit(1))

				trvMenu.Nodes(count).ImageIndex = 6
				trvMenu.Nodes(count).SelectedImageIndex = 6

			Else

				trvMenu.Nodes.Add(NewTreeViewUnit(1))
				trvMenu.Nodes(count).ImageIndex = 7
				trvMenu.Nodes(count).SelectedImageIndex = 7

			End If


			StrMyUnitDB(1).MySerieNummer = StrUnit(1).sUnitSerialNumber
			' An upper bound of 8 gives nine entries (0 to 8); the loop initialises 0 to 7, so
			' entry 8 keeps its default values.
			ReDim StrMyUnitDB(1).MyData.Probe(8)

			For i As Integer = 0 To 7

				' Each probe is marked as not connected with all value statuses NOT_VALID, so the
				' placeholder reports no valid readings.
				StrMyUnitDB(1).MyData.Probe(i).Description = "Probe " & i.ToString
				StrMyUnitDB(1).MyData.Probe(i).Type = Command.eProbeType.NO_PROBE_CONNECTED
				StrMyUnitDB(1).MyData.Probe(i).Value1Status.Value = Command.eValueStatus.NOT_VALID
				StrMyUnitDB(1).MyData.Probe(i).Value2Status.Value = Command.eValueStatus.NOT_VALID
				StrMyUnitDB(1).MyData.Probe(i).CalcStatus.Value = Command.eValueStatus.NOT_VALID

			Next
			trvMenu.Refresh()

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub


#End Region

	''' <summary>
	''' Only refreshes labels of existing nodes; unlike setTreeView it neither adds nor removes
	''' nodes.
	''' </summary>
	Private Sub UpdateTreeviewNode()

		Try

			Dim Node As TreeNode

			' BeginUpdate suppresses redrawing while labels change, and EndUpdate repaints once at
			' the end.
			Me.trvMenu.BeginUpdate()

			' Only top-level nodes are visited here; UpdateTreeviewNodeRecursive descends into
			' network nodes.
			For Each Node In Me.trvMenu.Nodes

				UpdateTreeviewNodeRecursive(Node)

			Next

			Me.trvMenu.EndUpdate()

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	Private Sub UpdateTreeviewNodeRecursive(ByRef node As TreeNode)

		' Tag is read late-bound, so FormTypeName must exist on the tag object at run time; unit
		' nodes are relabeled, network nodes are searched recursively, and any other node,
		' including the children of unit nodes, is left unchanged.
		If node.Tag IsNot Nothing Then
			If node.Tag.FormTypeName = "HW4.uCtrlSingle" Then
				ChangeNodeText(node)
			ElseIf node.Tag.FormTypeName = "HW4.UCtrlNet" Then
				Dim childNode As TreeNode
				For Each childNode In node.Nodes
					UpdateTreeviewNodeRecursive(childNode)
				Next
			End If
		End If

	End Sub

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function changed the treeview node text (Faster than setTreeViewViews()
	''' </summary>
	''' <param name="Node"></param>
	''' <remarks>
	''' Just used when the treeview name changed and treeview view etc. is set to Name
	''' Replace for the setTreeViews() in the endless loop of the netcontrol
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Private Sub ChangeNodeText(ByRef Node As TreeNode)

		' "???" stays the label only if the Try fails before Node.Text is assigned, in which case
		' the node text is not changed.
		Dim MemIndex As Integer
		Dim NodeText As String = "???"

		Try

			'Gets Memory Index
			'---------------------------------------------
			If Node Is Nothing Then
				Return
			End If
			'---------------------------------------------

			'Gets Text for Treeview
			'---------------------------------------------
			MemIndex = Node.Tag.iMemPos
			' An empty label is replaced with "??" so that a unit node is never blank, and the
			' final text is trimmed.
			NodeText = Me.GetNodeText(MemIndex)
			If NodeText = "" Then
				NodeText = "??"
			End If
			'---------------------------------------------

			'Sets Text for Treeview
			'---------------------------------------------
			Node.Text = NodeText.Trim
			'---------------------------------------------

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Function returns the text for the treeview nodes depending on the view.
	''' </summary>
	''' <param name="index">The index in StrUnit or StrMyUnitDB.</param>
	''' <returns>The text for the node.</returns>
	''' -----------------------------------------------------------------------------
	Private Function GetNodeText(ByVal index As Integer) As String
		' "???" is returned when the mode matches no case, or in address mode when the interface
		' number is not 0, 1 or 2.
		Dim Text As String = "???"
		Dim ecom As String = INI.ReadLanguageFile("[HW4.Main]", "000032") '"entfernt"
		Dim netzgerät As String = INI.ReadLanguageFile("[HW4.Main]", "000038") '"netzgerät"
		Dim verteilt As String = INI.ReadLanguageFile("[HW4.Main]", "000039") '"verteilt"

		' In address mode, 'G' and 'g' units show "Wireless"; otherwise an empty unit interface
		' address selects the master interface with the ecom label, an empty master address
		' selects the unit interface with the netzgerät label, and otherwise the verteilt label is
		' used. Example: interface 0, unit address "3", empty master address, byUnitAddress 5
		' gives "COM3 [<netzgerät text> 5]".
		Select Case StrHW4Set.iTreeViewMode

			Case eTreeViewMode.UnitAddress
				If StrUnit(index).sUnitID = "G" Then
					Text = "Wireless"
				ElseIf StrUnit(index).sUnitID = "g" Then
					Text = "Wireless"
				ElseIf StrUnit(index).sUnitInterfaceAdr = "" Then
					If StrUnit(index).iMasterInterface = 0 Then
						Text = "COM" & StrUnit(index).sMasterInterfaceAdr.ToString & " [" & ecom & " " & StrUnit(index).byUnitAddress.ToString & "]"
					ElseIf StrUnit(index).iMasterInterface = 1 Then
						Text = "USB" & " [" & ecom & " " & StrUnit(index).byUnitAddress.ToString & "]"
					ElseIf StrUnit(index).iMasterInterface = 2 Then
						Text = "Ethernet" & " " & StrUnit(index).sMasterInterfaceAdr.ToString & " [" & ecom & " " & StrUnit(index).byUnitAddress.ToString & "]"
					End If
				ElseIf StrUnit(index).sMasterInterfaceAdr = "" Then
					If StrUnit(index).iUnitInterface = 0 Then
						Text = "COM" & StrUnit(index).sUnitInterfaceAdr.ToString & " [" & netzgerät & " " & StrUnit(index).byUnitAddress.ToString & "]"
					ElseIf StrUnit(index).iUnitInterface = 1 Then
						Text = "USB" & " [" & netzgerät & " " & StrUnit(index).byUnitAddress.ToString & "]"
					ElseIf StrUnit(index).iUnitInterface = 2 Then
						Text = "Ethernet" & " " & StrUnit(index).sUnitInterfaceAdr.ToString & " [" & netzgerät & " " & StrUnit(index).byUnitAddress.ToString & "]"
					End If
				ElseIf StrUnit(index).iUnitInterface = 0 Then
					Text = "COM" & StrUnit(index).sUnitInterfaceAdr.ToString & " [" & verteilt & " " & StrUnit(index).byUnitAddress.ToString & "]"
				ElseIf StrUnit(index).iUnitInterface = 1 Then
					Text = "USB" & " [" & verteilt & " " & StrUnit(index).byUnitAddress.ToString & "]"
				ElseIf StrUnit(index).iUnitInterface = 2 Then
					Text = "Ethernet" & " " & StrUnit(index).sUnitInterfaceAdr.ToString & " [" & verteilt & " " & StrUnit(index).byUnitAddress.ToString & "]"
				End If
			Case eTreeViewMode.UnitName
				' Name mode has a side effect: a non-empty instrument name from StrMyUnitDB
				' overwrites sUnitsName, so a later view sees the name last read from the device.
				If StrMyUnitDB(index).MyData.InstrumentName <> "" Then
					If StrMyUnitDB(index).MyData.InstrumentName <> StrUnit(index).sUnitsName Then
						StrUnit(index).sUnitsName = StrMyUnitDB(index).MyData.InstrumentName
					End If
				End If
				Text = StrUnit(index).sUnitsName.Trim
			Case eTreeViewMode.UnitSerialNumber
				Text = StrUnit(index).sUnitSerialNumber
			Case eTreeViewMode.UnitType
				Text = StrUnit(index).UnitTypeName
		End Select

		Return Text
	End Function

#Region "Private-method for Treeview"

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Sub stores new group and its name.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Private Sub AddGroup(ByVal parentGroupID As Integer)

		Try

			' Growing the array to the old length as the upper bound adds exactly one slot at the
			' end; the ID search runs after the slot is added, so it scans the new entry too.
			ReDim Preserve StrNetz(StrNetz.Length)
			Dim newGroupID As Integer = GetNextFreeGroupID()
			StrNetz(StrNetz.Length - 1).iNetzGroup = newGroupID
			StrNetz(StrNetz.Length - 1).ParentGroupID = parentGroupID
			StrNetz(StrNetz.Length - 1).sNetzName = INI.ReadLanguageFile("[HW4.Main]", "000010")

			' The new group is written to the INI file before the tree is rebuilt from StrNetz.
			INI.WriteIniFile()

			Me.setTreeView()

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Function returns the next free group ID - the first number that is 
	''' not used as ID for a group starting with 1.
	''' </summary>
	''' <returns>The group ID as iteger.</returns>
	''' -----------------------------------------------------------------------------
	Private Function GetNextFreeGroupID() As Integer

		' The scan starts at index 1, so StrNetz(0) is never considered. Each match increments Val
		' and restarts the pass, and the loop ends after a full pass finds no match. Example:
		' group IDs 1, 3, 2 give 1→2, then 2→3, then 3→4, and 4 is returned.
		Dim Val As Integer = 1
		Dim inUse As Boolean = False
		Dim i As Integer

		Do
			inUse = False
			For i = 1 To StrNetz.Length - 1
				If StrNetz(i).iNetzGroup = Val Then
					inUse = True
					Val = Val + 1
					Exit For
				End If
			Next
		Loop While inUse

		Return Val

	End Function

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Sub sets the view of all displayed texts in Treeview.
	''' </summary>
	''' <param name="View">Defines the chosen view mode.</param>
	''' -----------------------------------------------------------------------------
	Private Sub SetInstrumentView(ByVal View As eTreeViewMode)

		Try

			' MenuItem340 to MenuItem370 and the cmView items are the main-menu and context-menu
			' entries for name, type, address and serial number; GetNodeText reads the stored
			' mode. A value matching no case changes nothing but still triggers the rebuild.
			Select Case View

				Case eTreeViewMode.UnitName
					Me.MenuItem340.Checked = True
					Me.MenuItem350.Checked = False
					Me.MenuItem360.Checked = False
					Me.MenuItem370.Checked = False

					Me.cmViewAddress.Checked = False
					Me.cmViewType.Checked = False
					Me.cmViewName.Checked = True
					Me.cmViewSerialnumber.Checked = False

					StrHW4Set.iTreeViewMode = eTreeViewMode.UnitName

				Case eTreeViewMode.UnitType
					Me.MenuItem340.Checked = False
					Me.MenuItem350.Checked = True
					Me.MenuItem360.Checked = False
					Me.MenuItem370.Checked = False

					Me.cmViewAddress.Checked = False
					Me.cmViewType.Checked = True
					Me.cmViewName.Checked = False
					Me.cmViewSerialnumber.Checked = False

					StrHW4Set.iTreeViewMode = eTreeViewMode.UnitType

				Case eTreeViewMode.UnitAddress
					Me.MenuItem340.Checked = False
					Me.MenuItem350.Checked = False
					Me.MenuItem360.Checked = True
					Me.MenuItem370.Checked = False

					Me.cmViewAddress.Checked = True
					Me.cmViewType.Checked = False
					Me.cmViewName.Checked = False
					Me.cmViewSerialnumber.Checked = False

					StrHW4Set.iTreeViewMode = eTreeViewMode.UnitAddress

				Case eTreeViewMode.UnitSerialNumber
					Me.MenuItem340.Checked = False
					Me.MenuItem350.Checked = False
					Me.MenuItem360.Checked = False
					Me.MenuItem370.Checked = True

					Me.cmViewAddress.Checked = False
					Me.cmViewType.Checked = False
					Me.cmViewName.Checked = False
					Me.cmViewSerialnumber.Checked = True

					StrHW4Set.iTreeViewMode = eTreeViewMode.UnitSerialNumber

			End Select
			Me.setTreeView()

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This Sub sets the sort mode.
	''' </summary>
	''' <param name="sortMode">Defines the chosen sort mode.</param>
	''' -----------------------------------------------------------------------------
	Private Sub SetInstrumentSort(ByVal sortMode As eTreeSortMode)

		' The order matters: store the mode, clear all eight check marks, check the matching pair,
		' rebuild the tree, then rebuild the network view.
		Try

			'1 Saves new sort mode in global variable.
			StrHW4Set.iTreeSortMode = sortMode
			'----------------------------------------------------
			'2 Makes checked last menu item unchecked.
			Me.mmSortAdress.Checked = False
			Me.mmSortSerial.Checked = False
			Me.mmSortType.Checked = False
			Me.mmSortName.Checked = False
			Me.cmSortAdress.Checked = False
			Me.cmSortSerial.Checked = False
			Me.cmSortType.Checked = False
			Me.cmSortName.Checked = False
			'----------------------------------------------------
			'3 Makes clicked menu item checked.
			Select Case sortMode

				Case eTreeSortMode.UnitName
					Me.mmSortName.Checked = True
					Me.cmSortName.Checked = True

				Case eTreeSortMode.UnitType
					Me.mmSortType.Checked = True
					Me.cmSortType.Checked = True

				Case eTreeSortMode.UnitAddress
					Me.mmSortAdress.Checked = True
					Me.cmSortAdress.Checked = True

				Case eTreeSortMode.UnitSerialNumber
					Me.mmSortSerial.Checked = True
					Me.cmSortSerial.Checked = True

			End Select
			'----------------------------------------------------
			'4 Sorts treeview view.
			Me.Cursor = Cursors.WaitCursor

			Me.setTreeView()

			' The current net is captured before InvalidateNet and rebuilt only when uCtrlNet is
			' at child index 0 of its parent, which is the front of the WinForms z-order.
			Dim currentNet As Integer = uCtrlNet.CurrentNet
			uCtrlNet.InvalidateNet()
			If uCtrlNet.Parent.Controls.GetChildIndex(uCtrlNet) = 0 Then
				uCtrlNet.MakeNewNet(currentNet)
			End If
			Me.Cursor = Cursors.Default


		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	''' ----------------------------------------------------------------------------
	''' <summary>
	''' This function checks if a node contains a child node
	''' </summary>
	''' <param name="topNode"></param>
	''' <param name="childNode"></param>
	''' -----------------------------------------------------------------------------
	Private Function CheckIfNodeContainsChild(ByVal topNode As TreeNode, ByVal childNode As TreeNode) As Boolean

		' Returns True when both arguments are the same node or when topNode appears on
		' childNode's parent chain; the walk stops at the root, whose Parent is Nothing.
		If topNode Is childNode Then
			Return True
		Else

			Dim contained As Boolean = False

			Dim currNode As TreeNode = childNode.Parent
			Do While Not currNode Is Nothing
				If currNode Is topNode Then
					contained = True
					Exit Do
				End If
				currNode = currNode.Parent
			Loop

			Return contained

		End If
	End Function

	''' <summary>
	''' Draws a 10×10 pixel filled circle with a dark gray outline, centred on a transparent bitmap.
	''' Example: 16×16 gives x = y = 3; CInt rounds halves to even, so a width of 15 gives 2.5,
	''' which becomes 2. The Graphics and brush are disposed here, and the caller owns the returned
	''' bitmap.
	''' </summary>
	Private Function CreateColoredCircle(ByVal width As Integer, ByVal height As Integer, ByVal color As Color) As Image

		Dim image As New Bitmap(width, height)
		Dim drawing As Graphics
		Dim brush As Brush = New SolidBrush(color)
		Dim x As Integer = CInt(width / 2 - 5)
		Dim y As Integer = CInt(height / 2 - 5)

		drawing = Graphics.FromImage(image)
		drawing.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
		drawing.Clear(Color.Transparent)
		drawing.FillEllipse(brush, x, y, 10, 10)
		drawing.DrawEllipse(Pens.DarkGray, x, y, 10, 10)
		drawing.Dispose()
		brush.Dispose()

		Return image

	End Function

#End Region
End Class
