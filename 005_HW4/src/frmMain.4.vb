
' Chooses the icon for each node of the trvMenu tree from a device's availability, its
' one-character identifier, a numeric type code and its highest released alarm. refreshTrvPic
' walks the top-level nodes and hands each one to RefreshTrvPicSingleNode. That method recurses
' through group nodes, sets each device's icon through SetDeviceImage and SetProbeImage, and
' passes the highest child level up so SetGroupImage can draw the group icon. Alarm icons are
' coloured circles built once per configured colour, kept in ProbeAlertIcons and GroupAlertIcons
' keyed by that colour, and copied into named ImageListTrv slots. Exceptions are caught and passed
' to Event_Logg rather than raised to callers.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets both ImageIndex and SelectedImageIndex so the icon stays the same when the node is
    ''' selected. An alarm icon is used only when the device is available and the level is not
    ''' NO_LEVEL, so an unavailable device shows its grey-out icon even while in alarm. In most
    ''' cases the unavailable index is the available one plus one (A is 12 and 13, F with type 21 is
    ''' 24 and 25); L and K are the exception, using 2 and 7.
    ''' </summary>
    Private Sub SetDeviceImage(ByRef Node As TreeNode, ByVal Availabe As Boolean, ByVal Id As Char, Optional ByVal TypeID As String = "0", Optional ByVal AlarmLevel As Alarm.eAlarmLevel = Alarm.eAlarmLevel.NO_LEVEL)

        Try

            ' Val reads the leading numeric part of the text and gives 0 when there is none: "21"
            ' gives 21, "3x" gives 3, and "abc" or the default "0" give 0. Only the F, H, G/g and
            ' d branches look at this value.
            Dim Type As Double = Val(TypeID)

            'sanity checks for unavailable alarm and for the alarm level
            If AlarmLevel <> Alarm.eAlarmLevel.NO_LEVEL And Availabe Then

                ' An AlarmLevel other than HIGH, MEDIUM or LOW that reaches this branch matches
                ' none of the cases, so the node keeps its previous icon.
                If AlarmLevel = Alarm.eAlarmLevel.HIGH Then

                    ' Builds a 20x20 circle only the first time a colour value is seen. If the
                    ' configured colour changes, a new entry is added under the new key and the
                    ' old one stays in the dictionary.
                    If Not ProbeAlertIcons.ContainsKey(INI.AlarmSettings.HighPriorityColor) Then
                        ProbeAlertIcons.Add(INI.AlarmSettings.HighPriorityColor, CreateColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.HighPriorityColor)))
                    End If
                    Dim alarmIcon As Image = ProbeAlertIcons.Item(INI.AlarmSettings.HighPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("alarm_hp")
                    ' Overwrites the shared "alarm_hp" slot, so a colour change in the settings
                    ' reaches every node that points at that index. If the key is missing,
                    ' IndexOfKey returns -1, this assignment raises, and the Catch at the end logs
                    ' it.
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                ElseIf AlarmLevel = Alarm.eAlarmLevel.MEDIUM Then

                    If Not ProbeAlertIcons.ContainsKey(INI.AlarmSettings.MidPriorityColor) Then
                        ProbeAlertIcons.Add(INI.AlarmSettings.MidPriorityColor, CreateColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.MidPriorityColor)))
                    End If
                    Dim alarmIcon As Image = ProbeAlertIcons.Item(INI.AlarmSettings.MidPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("alarm_mp")
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                ElseIf AlarmLevel = Alarm.eAlarmLevel.LOW Then

                    If Not ProbeAlertIcons.ContainsKey(INI.AlarmSettings.LowPriorityColor) Then
                        ProbeAlertIcons.Add(INI.AlarmSettings.LowPriorityColor, CreateColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.LowPriorityColor)))
                    End If
                    Dim alarmIcon As Image = ProbeAlertIcons.Item(INI.AlarmSettings.LowPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("alarm_lp")
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                End If
                'set image according to probe type
            ElseIf Availabe Then

                ' Identifiers are compared character by character. Some upper and lower case pairs
                ' share an icon (m/M, b/B, u/U, G/g), while F/f, D/d, A/a and C/c map to different
                ' icons. Any character not listed falls to the final Else and gets index 16.
                If Id = "L" Or Id = "K" Then
                    Node.ImageIndex = 2
                    Node.SelectedImageIndex = 2
                ElseIf Id = "A" Then
                    Node.ImageIndex = 12
                    Node.SelectedImageIndex = 12
                ElseIf Id = "D" Then
                    Node.ImageIndex = 14
                    Node.SelectedImageIndex = 14
                ElseIf Id = "m" Or Id = "M" Or Id = "1" Then
                    Node.ImageIndex = 10
                    Node.SelectedImageIndex = 10
                ElseIf Id = "b" Or Id = "B" Or Id = "2" Or Id = "T" Then
                    Node.ImageIndex = 8
                    Node.SelectedImageIndex = 8
                ElseIf Id = "u" Or Id = "U" Or Id = "0" Or Id = "3" Then
                    Node.ImageIndex = 18
                    Node.SelectedImageIndex = 18
                ElseIf Id = "S" Then
                    Node.ImageIndex = 20
                    Node.SelectedImageIndex = 20
                ElseIf Id = "F" Then
                    ' Order matters: Type 6 is tested before "Type < 20", or it would get the
                    ' generic 22. Traced values: 6 gives 38, 15 gives 22, 20 gives 44, 21 gives
                    ' 24, 35 gives 26, 45 or 65 gives 28, 110 gives 52, and 120 or 121 gives 32.
                    ' Values 22 to 29, 50 to 59 and 70 and above, other than those listed, fall
                    ' through to 16.
                    If Type = 6 Then
                        Node.ImageIndex = 38
                        Node.SelectedImageIndex = 38
                    ElseIf Type < 20 Then
                        Node.ImageIndex = 22
                        Node.SelectedImageIndex = 22
                    ElseIf Type = 20 Then
                        Node.ImageIndex = 44
                        Node.SelectedImageIndex = 44
                    ElseIf Type = 21 Then
                        Node.ImageIndex = 24
                        Node.SelectedImageIndex = 24
                    ElseIf Type >= 30 And Type <= 39 Then
                        Node.ImageIndex = 26
                        Node.SelectedImageIndex = 26
                    ElseIf Type >= 40 And Type <= 49 Then
                        Node.ImageIndex = 28
                        Node.SelectedImageIndex = 28
                    ElseIf Type >= 60 And Type <= 69 Then
                        Node.ImageIndex = 28
                        Node.SelectedImageIndex = 28
                    ElseIf Type = 120 Or Type = 121 Then
                        Node.ImageIndex = 32
                        Node.SelectedImageIndex = 32
                    ElseIf Type = 110 Then
                        Node.ImageIndex = 52
                        Node.SelectedImageIndex = 52
                    Else
                        Node.ImageIndex = 16
                        Node.SelectedImageIndex = 16
                    End If
                ElseIf Id = "H" Then
                    ' 78 and 59 are tested before "Type < 100", so they keep their own icons (34
                    ' and 46). Any other value below 100, such as 50, gives 28; 152 to 155 gives
                    ' 30; and 100 or 160 give 16.
                    If Type = 78 Then
                        Node.ImageIndex = 34
                        Node.SelectedImageIndex = 34
                    ElseIf Type = 59 Then
                        Node.ImageIndex = 46
                        Node.SelectedImageIndex = 46
                    ElseIf Type < 100 Then
                        Node.ImageIndex = 28
                        Node.SelectedImageIndex = 28
                    ElseIf Type >= 152 And Type <= 155 Then
                        Node.ImageIndex = 30
                        Node.SelectedImageIndex = 30
                    Else
                        Node.ImageIndex = 16
                        Node.SelectedImageIndex = 16
                    End If
                ElseIf Id = "P" Then
                    Node.ImageIndex = 24
                    Node.SelectedImageIndex = 24
                ElseIf Id = "G" Or Id = "g" Then
                    If Type = 3 Then 'image for Kamstrup heat pump
                        Node.ImageIndex = 40
                        Node.SelectedImageIndex = 40
                    Else
                        ' Every G/g type except 3 shares index 36.
                        Node.ImageIndex = 36
                        Node.SelectedImageIndex = 36
                    End If
                ElseIf Id = "E" Then
                    Node.ImageIndex = 28
                    Node.SelectedImageIndex = 28
                ElseIf Id = "f" Then
                    Node.ImageIndex = 42
                    Node.SelectedImageIndex = 42
                ElseIf Id = "d" Then
                    ' Only type 1 sets an image here. Any other d type leaves the node with
                    ' whatever icon it had before, unlike other identifiers, which always end in
                    ' an assignment.
                    If Type = 1 Then
                        Node.ImageIndex = 38
                        Node.SelectedImageIndex = 38
                    End If
                ElseIf Id = "a" Then
                    Node.ImageIndex = 48
                    Node.SelectedImageIndex = 48
                ElseIf Id = "C" Then
                    Node.ImageIndex = 50
                    Node.SelectedImageIndex = 50
                ElseIf Id = "c" Then
                    Node.ImageIndex = 54
                    Node.SelectedImageIndex = 54
                Else
                    Node.ImageIndex = 16
                    Node.SelectedImageIndex = 16
                End If

            Else

                'unavaible
                If Id = "L" Or Id = "K" Then
                    ' This branch runs whenever the device is unavailable, whatever alarm level
                    ' was passed. It mirrors the available branch case by case, with the same type
                    ' tests in the same order.
                    Node.ImageIndex = 7
                    Node.SelectedImageIndex = 7
                ElseIf Id = "A" Then
                    Node.ImageIndex = 13
                    Node.SelectedImageIndex = 13
                ElseIf Id = "D" Then
                    Node.ImageIndex = 15
                    Node.SelectedImageIndex = 15
                ElseIf Id = "m" Or Id = "M" Or Id = "1" Then
                    Node.ImageIndex = 11
                    Node.SelectedImageIndex = 11
                ElseIf Id = "b" Or Id = "B" Or Id = "2" Or Id = "T" Then
                    Node.ImageIndex = 9
                    Node.SelectedImageIndex = 9
                ElseIf Id = "u" Or Id = "U" Or Id = "0" Or Id = "3" Then
                    Node.ImageIndex = 19
                    Node.SelectedImageIndex = 19

                ElseIf Id = "S" Then
                    Node.ImageIndex = 21
                    Node.SelectedImageIndex = 21
                ElseIf Id = "F" Then
                    ' Same ordering as the available F branch: 6 gives 39 before "Type < 20" can
                    ' give 23, and unmatched codes give 17.
                    If Type = 6 Then
                        Node.ImageIndex = 39
                        Node.SelectedImageIndex = 39
                    ElseIf Type < 20 Then
                        Node.ImageIndex = 23
                        Node.SelectedImageIndex = 23
                    ElseIf Type = 20 Then
                        Node.ImageIndex = 45
                        Node.SelectedImageIndex = 45
                    ElseIf Type = 21 Then
                        Node.ImageIndex = 25
                        Node.SelectedImageIndex = 25
                    ElseIf (Type >= 30 And Type <= 39) Then
                        Node.ImageIndex = 27
                        Node.SelectedImageIndex = 27
                    ElseIf (Type >= 40 And Type <= 49) Then
                        Node.ImageIndex = 29
                        Node.SelectedImageIndex = 29
                    ElseIf (Type >= 60 And Type <= 69) Then
                        Node.ImageIndex = 29
                        Node.SelectedImageIndex = 29
                    ElseIf Type = 120 Or Type = 121 Then
                        Node.ImageIndex = 33
                        Node.SelectedImageIndex = 33
                    ElseIf Type = 110 Then
                        Node.ImageIndex = 53
                        Node.SelectedImageIndex = 53
                    Else
                        Node.ImageIndex = 17
                        Node.SelectedImageIndex = 17
                    End If
                ElseIf Id = "H" Then
                    If Type = 78 Then
                        Node.ImageIndex = 35
                        Node.SelectedImageIndex = 35
                    ElseIf Type = 59 Then
                        Node.ImageIndex = 47
                        Node.SelectedImageIndex = 47
                    ElseIf Type < 100 Then
                        Node.ImageIndex = 29
                        Node.SelectedImageIndex = 29
                    ElseIf Type >= 152 And Type <= 155 Then
                        Node.ImageIndex = 31
                        Node.SelectedImageIndex = 31
                    Else
                        Node.ImageIndex = 17
                        Node.SelectedImageIndex = 17
                    End If
                ElseIf Id = "P" Then
                    Node.ImageIndex = 25
                    Node.SelectedImageIndex = 25
                ElseIf Id = "G" Or Id = "g" Then
                    If Type = 3 Then 'image for Kamstrup heat pump
                        Node.ImageIndex = 41
                        Node.SelectedImageIndex = 41
                    Else
                        Node.ImageIndex = 37
                        Node.SelectedImageIndex = 37
                    End If
                ElseIf Id = "E" Then
                    Node.ImageIndex = 29
                    Node.SelectedImageIndex = 29
                ElseIf Id = "f" Then
                    Node.ImageIndex = 43
                    Node.SelectedImageIndex = 43
                ElseIf Id = "d" Then
                    ' As in the available branch, d with any type other than 1 leaves the node's
                    ' image unchanged.
                    If Type = 1 Then
                        Node.ImageIndex = 39
                        Node.SelectedImageIndex = 39
                    End If
                ElseIf Id = "a" Then
                    Node.ImageIndex = 49
                    Node.SelectedImageIndex = 49
                ElseIf Id = "C" Then
                    Node.ImageIndex = 51
                    Node.SelectedImageIndex = 51
                ElseIf Id = "c" Then
                    Node.ImageIndex = 55
                    Node.SelectedImageIndex = 55
                Else
                    Node.ImageIndex = 17
                    Node.SelectedImageIndex = 17
                End If
            End If


        Catch ex As Exception
            ' On an exception the node keeps whatever indexes were already assigned before the
            ' failure.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Group counterpart of SetDeviceImage, with no availability input. It uses
    ''' CreateTwoColoredCircle and a separate cache, GroupAlertIcons, so group and device icons of
    ''' the same colour are stored separately, and it writes into the "g_alarm_*" slots.
    ''' </summary>
    Private Sub SetGroupImage(ByRef Node As TreeNode, ByVal AlarmLevel As Alarm.eAlarmLevel)

        Try

            If AlarmLevel <> Alarm.eAlarmLevel.NO_LEVEL Then

                If AlarmLevel = Alarm.eAlarmLevel.HIGH Then

                    ' The same build-once-per-colour caching as for devices, keyed by the
                    ' configured ARGB value.
                    If Not GroupAlertIcons.ContainsKey(INI.AlarmSettings.HighPriorityColor) Then
                        GroupAlertIcons.Add(INI.AlarmSettings.HighPriorityColor, CreateTwoColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.HighPriorityColor)))
                    End If
                    Dim alarmIcon As Image = GroupAlertIcons.Item(INI.AlarmSettings.HighPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("g_alarm_hp")
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                ElseIf AlarmLevel = Alarm.eAlarmLevel.MEDIUM Then

                    If Not GroupAlertIcons.ContainsKey(INI.AlarmSettings.MidPriorityColor) Then
                        GroupAlertIcons.Add(INI.AlarmSettings.MidPriorityColor, CreateTwoColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.MidPriorityColor)))
                    End If
                    Dim alarmIcon As Image = GroupAlertIcons.Item(INI.AlarmSettings.MidPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("g_alarm_mp")
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                ElseIf AlarmLevel = Alarm.eAlarmLevel.LOW Then

                    If Not GroupAlertIcons.ContainsKey(INI.AlarmSettings.LowPriorityColor) Then
                        GroupAlertIcons.Add(INI.AlarmSettings.LowPriorityColor, CreateTwoColoredCircle(20, 20, Color.FromArgb(INI.AlarmSettings.LowPriorityColor)))
                    End If
                    Dim alarmIcon As Image = GroupAlertIcons.Item(INI.AlarmSettings.LowPriorityColor)
                    Dim ImageIndex As Integer = ImageListTrv.Images.IndexOfKey("g_alarm_lp")
                    ImageListTrv.Images(ImageIndex) = alarmIcon
                    Node.ImageIndex = ImageIndex
                    Node.SelectedImageIndex = ImageIndex

                End If

            Else
                ' Index 0 is the plain group icon used when no child reports an alarm. A level
                ' other than HIGH, MEDIUM or LOW leaves the current image as it is.
                Node.ImageIndex = 0
                Node.SelectedImageIndex = 0
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Repaints every icon in the tree from current unit data. It starts from the roots only,
    ''' because RefreshTrvPicSingleNode reaches the deeper levels itself.
    ''' </summary>
    Private Sub refreshTrvPic()
        Try

            Var.refeshTreeView = False 'disable refresh while updating
            ' BeginUpdate holds back repainting while many icons change. The inner Finally makes
            ' sure EndUpdate is called even if the loop throws, so the tree is not left frozen.
            Me.trvMenu.BeginUpdate()

            Try
                For Each MyNode As TreeNode In trvMenu.Nodes
                    ' Each root node has its own Try, so one node with a bad Tag or index is
                    ' logged and the remaining roots are still refreshed.
                    Try
                        RefreshTrvPicSingleNode(MyNode)
                    Catch exNode As Exception
                        Event_Logg(exNode.Message, exNode.StackTrace)
                    End Try
                Next
            Finally
                Me.trvMenu.EndUpdate()
            End Try

            ' Reset only after the whole pass; if an exception escapes earlier in the outer Try,
            ' this line is skipped.
            Var.StrTrv_.bOk = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Node.Tag is read late-bound, so every node needs a Tag exposing FormTypeName and iMemPos,
    ''' and a node whose Tag is Nothing raises. Device nodes return their own highest released
    ''' alarm, and net nodes return the largest level among their children. A node with any other
    ''' FormTypeName gets no icon change, and the function returns the enum's default zero value.
    ''' </summary>
    Private Function RefreshTrvPicSingleNode(ByVal Node As TreeNode) As Alarm.eAlarmLevel

        If Node.Tag.FormTypeName = "HW4.uCtrlSingle" Then
            ' iMemPos indexes both Var.StrMyUnitDB and IniFile.StrUnit, so the two arrays must
            ' hold the same unit at the same position.
            Dim HighestAlarmReleased As Alarm.eAlarmLevel = Var.StrMyUnitDB(Node.Tag.iMemPos).MyData.GetHighestReleasedAlarm(False)
            SetDeviceImage(Node, IniFile.StrUnit(Node.Tag.iMemPos).bAvailable, IniFile.StrUnit(Node.Tag.iMemPos).sUnitID, IniFile.StrUnit(Node.Tag.iMemPos).sUnitType, HighestAlarmReleased)
            ' Called after SetDeviceImage for the same node and memory position.
            SetProbeImage(Node, Node.Tag.iMemPos)
            Return HighestAlarmReleased
        ElseIf Node.Tag.FormTypeName = "HW4.UCtrlNet" Then
            ' Starting at NO_LEVEL means a group with no children, or only non-device children,
            ' ends up with the plain group icon.
            Dim GroupAlarm As Alarm.eAlarmLevel = Alarm.eAlarmLevel.NO_LEVEL
            For Each ChildNode As TreeNode In Node.Nodes
                ' The recursion also covers net nodes nested inside other net nodes. Math.Max
                ' keeps the numerically largest enum value: children at LOW and HIGH give the
                ' group HIGH, provided HIGH has the larger value. Each child's icon is refreshed
                ' before the group's own icon is set.
                GroupAlarm = Math.Max(GroupAlarm, RefreshTrvPicSingleNode(ChildNode))
            Next
            SetGroupImage(Node, GroupAlarm)
            Return GroupAlarm
        End If


    End Function

    ''' <summary>
    ''' Forwards to the overload that takes a node, passing the current selection, which is Nothing
    ''' when no node is selected.
    ''' </summary>
    Private Sub setTreeView()

        setTreeView(trvMenu.SelectedNode)

    End Sub


End Class
