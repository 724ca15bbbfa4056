' Builds the tree-view branches for the main form's devices, with one private builder function per
' unit family, each taking the unit's index into IniFile.StrUnit. Every builder follows the same
' path. It creates a top node whose caption comes from GetNodeText and whose Tag is a
' Var.MyNewChild naming uCtrlSingle, and it sets the node's icon through SetDeviceImage from the
' unit's stored ID. It then adds a fixed set of child nodes whose captions are read from the
' language file and whose Tags name the form type to open for that unit. Probe branches are
' appended last through AddSubNodes, and only for the slots whose ProbeVisible flag is True. Any
' exception is passed to Var.Event_Logg and the builder returns Nothing instead of a node, so the
' caller must cope with a missing branch.
#Region " Imports "

Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Tree View Functions"

    ''' <summary>
    ''' Builds the branch with status, program and explorer children, followed by up to seven probe
    ''' branches, one for each ProbeVisible slot 0 to 6 that is True. The node is returned
    ''' unattached; nothing here inserts it into a TreeView.
    ''' </summary>
    Private Function NewHygroLog2Unit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            ' The caption and every Tag below use the same MemIndex, which keeps the parent label
            ' and all child forms pointing at one StrUnit entry.
            SingleNode.Text = GetNodeText(MemIndex)

            ' The parent passes True and "uCtrlSingle" to MyNewChild, while every child passes
            ' False and an empty name. All of them leave the last two arguments at 0, so MemIndex
            ' is the only value tying a child form back to this unit.
            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            ' Passes the literal "0" as the unit type instead of sUnitType, and starts the icon at
            ' eAlarmLevel.NO_LEVEL.
            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)

            ' Children appear in the order they are added, so status is always the first child
            ' here. ImageIndex and SelectedImageIndex get the same value so the icon stays the
            ' same when the node is selected.
            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            ' For this family the status entry's Tag names frmsys rather than a family-specific
            ' form.
            SubNode.Tag = New Var.MyNewChild(GetType(frmsys), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000002") '&Program
            SubNode.Tag = New Var.MyNewChild(GetType(frmProgrammingNT), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 5
            SubNode.SelectedImageIndex = 5
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000003") '&Explorer
            SubNode.Tag = New Var.MyNewChild(GetType(frmExplorer), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 4
            SubNode.SelectedImageIndex = 4
            SingleNode.Nodes.Add(SubNode)

            ' Each slot is tested on its own, so only enabled slots get a branch and they follow
            ' in slot order. For example, with only ProbeVisible(2) and ProbeVisible(5) True,
            ' AddSubNodes runs for slot 2 and then slot 5, after the three fixed children.
            If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then AddSubNodes(SingleNode, MemIndex, 0)
            If IniFile.StrUnit(MemIndex).ProbeVisible(1) Then AddSubNodes(SingleNode, MemIndex, 1)
            If IniFile.StrUnit(MemIndex).ProbeVisible(2) Then AddSubNodes(SingleNode, MemIndex, 2)
            If IniFile.StrUnit(MemIndex).ProbeVisible(3) Then AddSubNodes(SingleNode, MemIndex, 3)
            If IniFile.StrUnit(MemIndex).ProbeVisible(4) Then AddSubNodes(SingleNode, MemIndex, 4)
            If IniFile.StrUnit(MemIndex).ProbeVisible(5) Then AddSubNodes(SingleNode, MemIndex, 5)
            If IniFile.StrUnit(MemIndex).ProbeVisible(6) Then AddSubNodes(SingleNode, MemIndex, 6)

            Return SingleNode

        Catch ex As Exception

            ' The partly built node is dropped: the caller receives Nothing, not a branch missing
            ' some children.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Builds a two-child branch: a status entry whose Tag names frmFlex and a service entry naming
    ''' frmAdjust. ProbeVisible is never read, so no probe branches are added.
    ''' </summary>
    Private Function NewFlexUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            ' As in NewHygroLog2Unit, the literal "0" is passed as the unit type to
            ' SetDeviceImage.
            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmFlex), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            ' Every builder that adds a service child uses key "000004" and ImageIndex 6 for it.
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") '&Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjust), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Unlike the other builders, this one also takes the unit's Type code, and uses it only to
    ''' decide whether a probe branch is added.
    ''' </summary>
    Private Function NewHFUnit(ByVal MemIndex As Integer, ByVal Type As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            ' Passes the stored sUnitType rather than "0" to SetDeviceImage, as the remaining
            ' builders in this file also do.
            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmHF53), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            ' Probe slot 0 is added only when Type is none of 52, 152 or 59 and ProbeVisible(0) is
            ' True. For example, Type 53 with slot 0 visible gets a probe branch after status,
            ' while Type 152 gets only the status child even if slot 0 is visible.
            If Not (Type = 52) And Not (Type = 152) And Not (Type = 59) And IniFile.StrUnit(MemIndex).ProbeVisible(0) Then

                If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then

                    AddSubNodes(SingleNode, MemIndex, 0)
                End If

            End If

            ' When the function returns normally, the status child is present whether or not a
            ' probe branch was added.
            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Builds a status child naming frmHM77 and a service child naming frmAdjustHM77, with no probe
    ''' branches.
    ''' </summary>
    Private Function NewHM77Unit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmHM77), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") '&Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjustHM77), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Adds status and data-log children, then probe branches for slots 0 and 1 only; ProbeVisible
    ''' flags above 1 are not read for this family.
    ''' </summary>
    Private Function NewHP23Unit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmHP23), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            ' Data-log entries use key "000007" and ImageIndex 5, the same index NewHygroLog2Unit
            ' gives its program child.
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000007") 'Data&log
            SubNode.Tag = New Var.MyNewChild(GetType(frmHP23Log), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 5
            SubNode.SelectedImageIndex = 5
            SingleNode.Nodes.Add(SubNode)


            ' Slot 0 is tested before slot 1, so when both are visible the slot 0 branch comes
            ' first.
            If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then AddSubNodes(SingleNode, MemIndex, 0)
            If IniFile.StrUnit(MemIndex).ProbeVisible(1) Then AddSubNodes(SingleNode, MemIndex, 1)
            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Adds a status child naming frmHygroLab, followed by probe branches for whichever of slots 0
    ''' to 3 are enabled. For example, flags True, False, True, False give branches for slots 0 and
    ''' 2 in that order.
    ''' </summary>
    Private Function NewHygroLabUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, "0", HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmHygroLab), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then AddSubNodes(SingleNode, MemIndex, 0)
            If IniFile.StrUnit(MemIndex).ProbeVisible(1) Then AddSubNodes(SingleNode, MemIndex, 1)
            If IniFile.StrUnit(MemIndex).ProbeVisible(2) Then AddSubNodes(SingleNode, MemIndex, 2)
            If IniFile.StrUnit(MemIndex).ProbeVisible(3) Then AddSubNodes(SingleNode, MemIndex, 3)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Adds three fixed children in the order status, data log, service, with no probe branches.
    ''' </summary>
    Private Function NewRoPcbUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmRoPcb), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000007") 'Data&log
            SubNode.Tag = New Var.MyNewChild(GetType(frmRoPcbLog), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 5
            SubNode.SelectedImageIndex = 5
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            ' The service form here is frmAdjust2, which NewHL20Unit also uses.
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjust2), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Adds a status child naming frmAwTherm and at most one probe branch, for slot 0.
    ''' </summary>
    Private Function NewAwThermUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmAwTherm), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then AddSubNodes(SingleNode, MemIndex, 0)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Adds four fixed children: the fast-configurer entry first, then status, data log and
    ''' service. No probe branches are added.
    ''' </summary>
    Private Function NewHL20Unit(ByVal MemIndex As Integer) As TreeNode
        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            ' This caption is read from the [form.frmFastConfLogger] section rather than
            ' [form.function.NT]. ImageIndex 56 is used for this entry here and in NewAZHLUnit.
            SubNode.Text = Var.INI.ReadLanguageFile("[form.frmFastConfLogger]", "000001") ' fast configurer
            SubNode.Tag = New Var.MyNewChild(GetType(frmFastConfLogger), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 56
            SubNode.SelectedImageIndex = 56
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmHL20), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000007") 'Data&log
            SubNode.Tag = New Var.MyNewChild(GetType(frmHL20Log), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 5
            SubNode.SelectedImageIndex = 5
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjust2), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Adds status and service children naming frmPF4 and frmAdjustPF4, with no probe branches.
    ''' </summary>
    Private Function NewPF4Unit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmPF4), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjustPF4), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)


            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Adds the same two children as NewPF4Unit with the same form types, plus a probe branch for
    ''' slot 1 only. Slot 0 is never tested, so a unit with only ProbeVisible(0) True gets no probe
    ''' branch.
    ''' </summary>
    Private Function NewPF4WHC2Unit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmPF4), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjustPF4), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            If IniFile.StrUnit(MemIndex).ProbeVisible(1) Then AddSubNodes(SingleNode, MemIndex, 1)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Adds a single status child whose Tag names frmPF4, the same form type NewPF4Unit uses,
    ''' followed by a probe branch for slot 0 when that slot is visible.
    ''' </summary>
    Private Function NewThermoHygroStatUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmPF4), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            If IniFile.StrUnit(MemIndex).ProbeVisible(0) Then AddSubNodes(SingleNode, MemIndex, 0)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Adds a status child naming frmLowDp and a service child naming frmAdjustLowDp, with no probe
    ''' branches.
    ''' </summary>
    Private Function NewLowDpUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            SingleNode.Text = GetNodeText(MemIndex)

            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmLowDp), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjustLowDp), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            Return SingleNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds the smallest branch, with only a status child naming frmAWD. Its locals are named
    ''' myNode and memIndex, but it follows the same build and error path as the other builders.
    ''' </summary>
    Private Function NewAWDDmsUnit(ByVal memIndex As Integer) As TreeNode

        Dim myNode As New TreeNode
        Dim SubNode As TreeNode

        Try

            myNode.Text = GetNodeText(memIndex)

            myNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", memIndex, 0, 0)

            SetDeviceImage(myNode, True, IniFile.StrUnit(memIndex).sUnitID, IniFile.StrUnit(memIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmAWD), False, "", memIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            myNode.Nodes.Add(SubNode)

            Return myNode

        Catch ex As Exception

            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Uses the same four-child layout and order as NewHL20Unit, with the fast configurer first.
    ''' Its status, data-log and service children name frmAZHL, frmAZHLLog and frmAdjustAZHL
    ''' instead.
    ''' </summary>
    Private Function NewAZHLUnit(ByVal MemIndex As Integer) As TreeNode

        Dim SingleNode As New TreeNode
        Dim SubNode As TreeNode

        Try
            'text
            SingleNode.Text = GetNodeText(MemIndex)
            'parent
            SingleNode.Tag = New Var.MyNewChild(GetType(uCtrlSingle), True, "uCtrlSingle", MemIndex, 0, 0)

            SetDeviceImage(SingleNode, True, IniFile.StrUnit(MemIndex).sUnitID, IniFile.StrUnit(MemIndex).sUnitType, HW4.Alarm.eAlarmLevel.NO_LEVEL)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.frmFastConfLogger]", "000001") ' fast configurer
            SubNode.Tag = New Var.MyNewChild(GetType(frmFastConfLogger), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 56
            SubNode.SelectedImageIndex = 56
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000001") ' &tatus
            SubNode.Tag = New Var.MyNewChild(GetType(frmAZHL), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 3
            SubNode.SelectedImageIndex = 3
            SingleNode.Nodes.Add(SubNode)

            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000007") 'Data&log
            SubNode.Tag = New Var.MyNewChild(GetType(frmAZHLLog), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 5
            SubNode.SelectedImageIndex = 5
            SingleNode.Nodes.Add(SubNode)


            SubNode = New TreeNode
            SubNode.Text = Var.INI.ReadLanguageFile("[form.function.NT]", "000004") ' &Service
            SubNode.Tag = New Var.MyNewChild(GetType(frmAdjustAZHL), False, "", MemIndex, 0, 0)
            SubNode.ImageIndex = 6
            SubNode.SelectedImageIndex = 6
            SingleNode.Nodes.Add(SubNode)

            'return
            Return SingleNode
        Catch ex As Exception

            ' As in every builder here, the caller gets Nothing for this unit after the error is
            ' logged.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)

            Return Nothing

        End Try
    End Function
#End Region

End Class
