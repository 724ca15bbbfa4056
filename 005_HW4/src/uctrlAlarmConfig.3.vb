' Builds and edits the alarm configuration screen. Texts come from a language file, looked up
' either by a control's numeric Tag or by a "$nnn" prefix in a default text. Selecting a tree node
' stores the node's object in m_SelectedSetting, binds the matching Settings object to the binding
' sources and brings one group box to the front. The Add, Copy and Delete buttons then act on the
' collection named by that stored string. After each change, the combo boxes, tree, alarm list or
' device grid are rebuilt, and NameChanged keeps them current when an item raises PropertyChanged.
Imports HW4.Alarm

Partial Public Class uCtrlAlarmConfig

    ''' <summary>
    ''' Walks the control tree depth first, translating the control itself before its children. Each
    ''' child call has its own Try, so a failure in one subtree is logged and the rest still gets
    ''' translated.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim NewTextConst As String
        Dim Ctrl As Control
        Try
            ' Val turns a non-numeric or empty Tag into 0, so such controls keep their designer
            ' text. A Tag of "42" looks up key "000042" in the "[uctrlAlarm]" section.
            If Val(Contr.Tag) > 0 Then
                NewTextConst = Var.INI.ReadLanguageFile("[uctrlAlarm]", Format(Val(Contr.Tag), "000000"))
                ' A string comparison against "", so any non-empty translation replaces the text.
                ' A missing entry leaves the current text unchanged.
                If NewTextConst > "" Then Contr.Text = NewTextConst
            End If
            If Contr.Controls.Count > 0 Then
                For Each Ctrl In Contr.Controls
                    InitLanguage(Ctrl)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Shared, so it can be called without an instance. The characters at positions 1 to 3 give the
    ''' language key: "$260Gerät" reads "260", which Format turns into "000260".
    ''' </summary>
    Friend Shared Function LNG(ByVal TextConst As String) As String
        Dim NID As Integer
        Dim Txt As String
        Try
            ' Val yields a Double, which is narrowed into the Integer NID. Non-digit characters
            ' give 0, which skips the lookup.
            NID = Val(TextConst.Substring(1, 3))
            If NID > 0 Then Txt = Var.INI.ReadLanguageFile("[uctrlAlarm]", Format(NID, "000000"))
            ' When NID is 0, Txt is still Nothing, and Nothing = "" is True in VB, so the fallback
            ' runs. The fallback drops the leading character and the three digits:
            ' "$260Gerät" gives "Gerät" when the language file has no entry 000260.
            If Txt = "" Then Txt = TextConst.Remove(0, 4)
            Return Txt
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Reached when TextConst is shorter than four characters, because Substring(1, 3) or
            ' Remove(0, 4) then throws. Callers get "???" instead of an exception.
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the device-to-schema grid from scratch: column 0 holds the device, and each further
    ''' column is a checkbox for one schema in list order. Each later row ticks the column whose
    ''' schema ID matches that unit's entry in m_DeviceAllocation.
    ''' </summary>
    Private Sub InitDeviceAllocation()
        DataGridView2.Columns.Clear()

        'STEP 2 Add Columns
        'STEP 2.1 Device
        Dim ColumnDeviceName As New DataGridViewTextBoxColumn

        ColumnDeviceName.HeaderText = LNG("$260Gerät")
        ColumnDeviceName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnDeviceName.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnDeviceName.ReadOnly = True
        ColumnDeviceName.FillWeight = 100
        ColumnDeviceName.MinimumWidth = 150
        DataGridView2.Columns.Add(ColumnDeviceName)

        'STEP 2.2 Add Static Alarm Column
        If Settings.AlarmSchemas IsNot Nothing Then
            For Each schema As AlarmSchema In Settings.AlarmSchemas
                Dim ColumnAlarmProfil As New DataGridViewCheckBoxColumn
                ' The schema at list position 0 is shown as the "no alarm schema" column, and its
                ' Tag is 0 whatever its ID. CellContentClick copies this Tag into
                ' m_DeviceAllocation.
                If Settings.AlarmSchemas.IndexOf(schema) = 0 Then
                    ColumnAlarmProfil.HeaderText = LNG("$261kein Alarm Schema")
                    ColumnAlarmProfil.Tag = 0
                Else
                    ColumnAlarmProfil.HeaderText = schema.Name
                    ColumnAlarmProfil.Tag = schema.ID
                End If
                ' AllCells sizes each checkbox column to its header and content, while the device
                ' column alone fills the remaining width.
                ColumnAlarmProfil.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView2.Columns.Add(ColumnAlarmProfil)

            Next
        End If

        'STEP 3 Add Values
        For j As Integer = 1 To IniFile.StrUnit.Length - 1
            ' Rows start at unit index 1, so grid row r belongs to unit r + 1. CellContentClick
            ' and RemoveSchema depend on this offset.
            Dim DGVR As New DataGridViewRow
            ' VB array bounds are upper indices, so this holds Count + 1 slots. Slot 0 is the
            ' device text and slots 1 to Count are the checkboxes; with 3 schemas the array has 4
            ' elements.
            Dim ObjectA(Settings.AlarmSchemas.Count) As Object
            'STEP 3.1 Device
            DGVR.Cells.Add(New DataGridViewTextBoxCell)

            ' The blank name is written back into IniFile.StrUnit. Trim then removes it again, so
            ' an unnamed unit with serial 123 shows as " (123)".
            If IniFile.StrUnit(j).sUnitsName = "" Then IniFile.StrUnit(j).sUnitsName = " "
            ObjectA(0) = IniFile.StrUnit(j).sUnitsName.Trim + " (" + IniFile.StrUnit(j).sUnitSerialNumber + ")"

            'STEP 3.2 Static Column
            For i1 As Integer = 0 To Settings.AlarmSchemas.Count - 1
                DGVR.Cells.Add(New DataGridViewCheckBoxCell)

                ' The match is against the schema's ID. If no schema matches, the row has no
                ' ticked box.
                If m_DeviceAllocation(j) = Settings.AlarmSchemas(i1).ID Then
                    ObjectA(i1 + 1) = True
                    ' Locking the ticked cell stops the user from clearing it, so a device cannot
                    ' be left with no schema by unticking.
                    DGVR.Cells(DGVR.Cells.Count - 1).ReadOnly = True
                Else
                    ObjectA(i1 + 1) = False
                End If
            Next

            ' SetValues fills the cells in the order they were added, matching the ObjectA slots
            ' one to one.
            DGVR.SetValues(ObjectA)
            DataGridView2.Rows.Add(DGVR)
        Next
    End Sub

    ''' <summary>
    ''' Clears every selection as soon as it happens, so the grid never shows a highlighted cell and
    ''' only the checkboxes carry state.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.SelectionChanged
        Dim cell As DataGridViewCell
        For Each cell In DataGridView2.SelectedCells
            cell.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Makes each row behave like a set of radio buttons. Column 0 and the header row (RowIndex -1)
    ''' are ignored. The clicked column is locked and every other checkbox in the row is cleared and
    ''' unlocked.
    ''' </summary>
    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        If e.ColumnIndex > 0 AndAlso e.RowIndex >= 0 Then
            For ii As Integer = 1 To DataGridView2.Columns.Count - 1
                If ii <> e.ColumnIndex Then
                    DataGridView2.Rows(e.RowIndex).Cells(ii).Value = False
                    DataGridView2.Rows(e.RowIndex).Cells(ii).ReadOnly = False
                Else
                    DataGridView2.Rows(e.RowIndex).Cells(ii).ReadOnly = True
                End If
            Next ii
            ' The row offset maps back to the unit: clicking row 0 in a column whose Tag is 5 sets
            ' m_DeviceAllocation(1) = 5.
            m_DeviceAllocation(e.RowIndex + 1) = CType(DataGridView2.Columns(e.ColumnIndex).Tag, Integer)

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the choices for the alarm column of every schema except the first. "-" maps to 0,
    ''' the fixed codes are 11 to 17, 3 and 4, and each user alarm is appended with its own ID as
    ''' value.
    ''' </summary>
    Private Sub UpdateAlarmList()
        m_AlarmList.Clear()
        m_AlarmList.Add(New NameValueClass("-", 0))
        m_AlarmList.Add(New NameValueClass(LNG("$210Kommunikationsfehler"), 11))
        m_AlarmList.Add(New NameValueClass(LNG("$211Messwert Alarm"), 12))
        m_AlarmList.Add(New NameValueClass(LNG("$212Batterie Fehler"), 13))
        m_AlarmList.Add(New NameValueClass(LNG("$213Netzteil Fehler"), 14))
        m_AlarmList.Add(New NameValueClass(LNG("$214Sensor Fehler"), 15))
        m_AlarmList.Add(New NameValueClass(LNG("$215Simulator Alarm"), 16))
        m_AlarmList.Add(New NameValueClass(LNG("$216Compact Flash Fehler"), 17))
        m_AlarmList.Add(New NameValueClass(LNG("$217Run Control"), 3))
        m_AlarmList.Add(New NameValueClass(LNG("$225AWEnd"), 4))
        ' Without Settings, only the user alarms are skipped; the fixed entries are still listed.
        If Settings IsNot Nothing Then
            For Each iAlarm As UserAlarm In Settings.UserAlarms
                m_AlarmList.Add(New NameValueClass(iAlarm.Name, iAlarm.ID))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the choices used only by the first schema's alarm column. Each call creates a new
    ''' list, so a column already bound keeps the old list until TreeView1_NodeSelected rebinds it.
    ''' </summary>
    Private Sub UpdateHW4AlarmList()
        m_HW4AlarmList = New List(Of NameValueClass)
        m_HW4AlarmList.Clear()
        m_HW4AlarmList.Add(New NameValueClass("-", 0))
        m_HW4AlarmList.Add(New NameValueClass(LNG("$220Softwarefehler"), 1))
        m_HW4AlarmList.Add(New NameValueClass(LNG("$221Speicher Pfad fehler"), 2))
        m_HW4AlarmList.Add(New NameValueClass(LNG("$222Run Control"), 3))
        m_HW4AlarmList.Add(New NameValueClass(LNG("$223Test Alarm"), 80))
        m_HW4AlarmList.Add(New NameValueClass(LNG("$224Debug"), 79))
    End Sub
    ''' <summary>
    ''' Setting fore and back colour to the same stored ARGB value makes each button a plain colour
    ''' swatch with no readable text.
    ''' </summary>
    Private Sub UpdateColors()
        btLowPrioColor.BackColor = Color.FromArgb(Settings.LowPriorityColor)
        btLowPrioColor.ForeColor = Color.FromArgb(Settings.LowPriorityColor)
        btMidPrioColor.BackColor = Color.FromArgb(Settings.MidPriorityColor)
        btMidPrioColor.ForeColor = Color.FromArgb(Settings.MidPriorityColor)
        btHighPrioColor.BackColor = Color.FromArgb(Settings.HighPriorityColor)
        btHighPrioColor.ForeColor = Color.FromArgb(Settings.HighPriorityColor)
    End Sub
    ''' <summary>
    ''' Adds a default entry (no alarm, profiles 0, priority 2) to whichever schema's Alarms list is
    ''' bound to bsAlarmEntry. The match uses reference identity. If no list matches, nothing is
    ''' added, but the bindings are still refreshed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlarm.Click

        Dim NewEntry As New Alarm.AlarmEntry With {.AlarmID = 0, .TimeProfil = 0, .EventProfil = 0, .AlarmPriority = 2}
        For Each schema As AlarmSchema In Settings.AlarmSchemas
            If bsAlarmEntry.DataSource Is schema.Alarms Then
                ' Entry IDs are unique per schema only: entries 1, 2 and 4 give 5 for the next
                ' one.
                NewEntry.EntryID = CreateIDAlarmEntry(schema)
                schema.Alarms.Add(NewEntry)
                Exit For
            End If
        Next
        ' False keeps the binding's schema and only reloads the values, so the grid shows the new
        ' row.
        bsAlarmEntry.ResetBindings(False)
    End Sub

    Private Sub btnRemoveAlarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAlarm.Click
        Dim SelRow As Integer
        If DataGridView1.SelectedCells.Count = 0 Then Exit Sub
        ' Only the row of the first selected cell is removed, and that grid row index is taken as
        ' the list index. The Count check below keeps a stale index from throwing.
        SelRow = DataGridView1.SelectedCells(0).RowIndex

        For Each schema As AlarmSchema In Settings.AlarmSchemas
            If bsAlarmEntry.DataSource Is schema.Alarms Then
                If SelRow < schema.Alarms.Count Then schema.Alarms.RemoveAt(SelRow)
            End If
        Next
        bsAlarmEntry.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Only items with an ID above 0 are offered for copying or deleting, so items with ID 0 or
    ''' below stay out of both lists.
    ''' </summary>
    Private Sub AddCopyDeleteItem(ByVal profil As ProfilBase)
        If profil.ID > 0 Then
            cbCopy.Items.Add(profil.Name)
            cbDelete.Items.Add(profil.Name)
        End If
    End Sub
    ''' <summary>
    ''' An unknown codeName leaves both combo boxes empty and the title unchanged.
    ''' </summary>
    Private Sub InitCopyDeleteCombobox(ByVal codeName As String)
        cbCopy.Items.Clear()
        cbDelete.Items.Clear()
        If codeName = "SCHEMA" Then
            lblAddRemoveTitle.Text = LNG("$002Schema")

            For Each schema As AlarmSchema In Settings.AlarmSchemas
                AddCopyDeleteItem(schema)
            Next

        ElseIf codeName = "ALARM" Then
            lblAddRemoveTitle.Text = LNG("$003Alarm")

            For Each alarm As UserAlarm In Settings.UserAlarms
                AddCopyDeleteItem(alarm)
            Next
        ElseIf codeName = "TIME" Then
            lblAddRemoveTitle.Text = LNG("$004Time")
            For Each timep As TimeProfil In Settings.TimeProfiles
                AddCopyDeleteItem(timep)
            Next
        ElseIf codeName = "EVENT" Then
            lblAddRemoveTitle.Text = LNG("$005Event")
            For Each eventp As EventProfil In Settings.EventProfiles
                AddCopyDeleteItem(eventp)
            Next
        End If
    End Sub
    ''' <summary>
    ''' The tree passes the selected node's object as sender. Strings name panels or categories;
    ''' other objects are Settings items. Storing it first lets the Add, Copy and Delete buttons
    ''' know which category is active.
    ''' </summary>
    Private Sub TreeView1_NodeSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlarmTreeView1.NodeSelected
        Try
            m_SelectedSetting = sender

            If sender IsNot Nothing Then
                If TypeOf sender Is String Then
                    If sender.ToString = "SETTING" Then
                        gbCommonSettings.BringToFront()
                    ElseIf sender.ToString = "DEVICE" Then
                        gbDevice.BringToFront()
                    ElseIf sender.ToString = "MAIL" Then
                        gbEmailServer.BringToFront()
                    Else
                        ' Any string other than the three panel names is treated as a category
                        ' code. It fills the copy and delete lists through InitCopyDeleteCombobox.
                        InitCopyDeleteCombobox(sender)
                        gbAddRemove.BringToFront()
                    End If
                ElseIf TypeOf sender Is AlarmSchema Then
                    ' The sender is found in Settings by reference before binding, so only an
                    ' object actually held in the collection gets bound.
                    For Each schema As AlarmSchema In Settings.AlarmSchemas
                        If schema Is sender Then
                            bsAlarmEntry.DataSource = schema.Alarms
                            bsAlarmSchema.DataSource = schema
                            ' The first schema gets the HW4 alarm choices and a locked name. Every
                            ' other schema gets the general alarm list and an editable name.
                            If Settings.AlarmSchemas.IndexOf(schema) = 0 Then
                                CollumnAlarm.DataSource = m_HW4AlarmList
                                txtSchemaName.Enabled = False
                            Else
                                CollumnAlarm.DataSource = m_AlarmList
                                txtSchemaName.Enabled = True
                            End If
                            gbAlarmSchema.BringToFront()
                        End If
                    Next

                ElseIf TypeOf sender Is UserAlarm Then
                    For Each alarm As UserAlarm In Settings.UserAlarms
                        If alarm Is sender Then
                            ' The profile binding is set before SetProbeAlarmBinding and
                            ' bsCondition, so the dependent bindings follow the same alarm.
                            bsAlarmProfil.DataSource = alarm
                            SetProbeAlarmBinding(alarm)
                            bsCondition.DataSource = alarm.Condition
                        End If
                    Next
                    ' This group box is shown even when the sender is not found in
                    ' Settings.UserAlarms.
                    gbUserAlarm.BringToFront()
                ElseIf TypeOf sender Is TimeProfil Then
                    For Each timep As TimeProfil In Settings.TimeProfiles
                        If timep Is sender Then
                            bsTimeProfil.DataSource = timep
                        End If
                    Next
                    gbTimeProfile.BringToFront()
                ElseIf TypeOf sender Is EventProfil Then
                    For Each eventp As EventProfil In Settings.EventProfiles
                        If eventp Is sender Then
                            bsEventProfil.DataSource = eventp
                            ShowRelais(eventp)
                        End If
                    Next
                    gbEvent.BringToFront()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while a category node is selected; item nodes leave m_SelectedSetting as a
    ''' non-string and nothing happens. Each new item gets a localized default name and the next
    ''' free ID, and is hooked to NameChanged before it is added to Settings and the tree.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If m_SelectedSetting IsNot Nothing AndAlso TypeOf m_SelectedSetting Is String Then
                Select Case CType(m_SelectedSetting, String)
                    Case "SCHEMA"
                        Dim newSchema As New AlarmSchema(LNG("$230New Alarm Schema"), CreateIDAlarmSchema())
                        AddHandler newSchema.PropertyChanged, AddressOf NameChanged
                        Settings.AlarmSchemas.Add(newSchema)
                        AlarmTreeView1.AddNode("SCHEMA", newSchema.Name, newSchema)
                        ' A new schema needs its own checkbox column, so the device grid is
                        ' rebuilt.
                        InitDeviceAllocation()
                    Case "ALARM"
                        Dim newAlarm As New UserAlarm(LNG("$231New User Alarm"), CreateIDAlarmProfil())
                        AddHandler newAlarm.PropertyChanged, AddressOf NameChanged
                        Settings.UserAlarms.Add(newAlarm)
                        AlarmTreeView1.AddNode("ALARM", newAlarm.Name, newAlarm)
                        ' A new user alarm must appear as a choice in the schema alarm columns.
                        UpdateAlarmList()
                    Case "TIME"
                        Dim newTimeProfil As New TimeProfil(LNG("$232New Time Profil"), CreateIDTimeProfil())
                        AddHandler newTimeProfil.PropertyChanged, AddressOf NameChanged
                        Settings.TimeProfiles.Add(newTimeProfil)
                        AlarmTreeView1.AddNode("TIME", newTimeProfil.Name, newTimeProfil)
                    Case "EVENT"
                        Dim newEventProfil As New EventProfil(LNG("$233New Event Profil"), CreateIDEventProfil())
                        AddHandler newEventProfil.PropertyChanged, AddressOf NameChanged
                        Settings.EventProfiles.Add(newEventProfil)
                        AlarmTreeView1.AddNode("EVENT", newEventProfil.Name, newEventProfil)
                End Select
                ' The combo boxes are refilled so the new item can be copied or deleted right
                ' away.
                InitCopyDeleteCombobox(CType(m_SelectedSetting, String))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Built before the Try, so the localized prefix is ready for every case; copying "Schema
        ' A" gives the prefix followed by "Schema A".
        Dim CopyPrefix As String = LNG("$234Kopie von") + " "
        Try
            If cbCopy.SelectedIndex = -1 Then Exit Sub
            If m_SelectedSetting IsNot Nothing AndAlso TypeOf m_SelectedSetting Is String Then
                Select Case CType(m_SelectedSetting, String)


                    Case "SCHEMA"

                        For Each schema As AlarmSchema In Settings.AlarmSchemas
                            ' Items are matched by name, so when two items share a name only the
                            ' first is copied.
                            If schema.Name = cbCopy.SelectedItem.ToString Then
                                Dim newSchema = CType(schema.Clone, AlarmSchema)
                                newSchema.Name = CopyPrefix + schema.Name
                                newSchema.ID = CreateIDAlarmSchema()
                                Settings.AlarmSchemas.Add(newSchema)
                                ' The clone was just appended, so the last element is the new item
                                ' and gets the NameChanged hook.
                                AddHandler Settings.AlarmSchemas(Settings.AlarmSchemas.Count - 1).PropertyChanged, AddressOf NameChanged
                                Exit For
                            End If
                        Next
                        ' Runs even when no name matched, which simply redraws the same grid.
                        InitDeviceAllocation()

                    Case "ALARM"

                        For Each alarm As UserAlarm In Settings.UserAlarms
                            If alarm.Name = cbCopy.SelectedItem.ToString Then
                                Dim newAlarm = CType(alarm.Clone, UserAlarm)
                                newAlarm.Name = CopyPrefix + alarm.Name
                                newAlarm.ID = CreateIDAlarmProfil()
                                Settings.UserAlarms.Add(newAlarm)
                                AddHandler Settings.UserAlarms(Settings.UserAlarms.Count - 1).PropertyChanged, AddressOf NameChanged
                                UpdateAlarmList()
                                Exit For
                            End If
                        Next
                    Case "TIME"

                        For Each tip As TimeProfil In Settings.TimeProfiles
                            If tip.Name = cbCopy.SelectedItem.ToString Then
                                Dim newtip = CType(tip.Clone, TimeProfil)
                                newtip.Name = CopyPrefix + tip.Name
                                newtip.ID = CreateIDTimeProfil()
                                Settings.TimeProfiles.Add(newtip)
                                AddHandler Settings.TimeProfiles(Settings.TimeProfiles.Count - 1).PropertyChanged, AddressOf NameChanged
                                Exit For
                            End If
                        Next
                    Case "EVENT"
                        For Each event2 As EventProfil In Settings.EventProfiles
                            If event2.Name = cbCopy.SelectedItem.ToString Then
                                Dim newevent2 = CType(event2.Clone, EventProfil)
                                newevent2.Name = CopyPrefix + event2.Name
                                newevent2.ID = CreateIDEventProfil()
                                Settings.EventProfiles.Add(newevent2)
                                AddHandler Settings.EventProfiles(Settings.EventProfiles.Count - 1).PropertyChanged, AddressOf NameChanged
                                Exit For
                            End If
                        Next
                End Select
                InitCopyDeleteCombobox(CType(m_SelectedSetting, String))
                ' Unlike btnAdd_Click, the tree is rebuilt as a whole instead of adding one node.
                AlarmTreeView1.InitTree()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to delete a schema while any unit from index 1 onward is allocated to its ID, shows
    ''' a message and leaves the list unchanged.
    ''' </summary>
    Private Sub RemoveSchema(ByVal name As String)
        For Each schema As AlarmSchema In Settings.AlarmSchemas
            If schema.Name = name Then
                For i1 As Integer = 1 To m_DeviceAllocation.Length - 1
                    If m_DeviceAllocation(i1) = schema.ID Then
                        MsgBox(LNG("$263Kann nicht gelöscht werden"), MsgBoxStyle.Exclamation, LNG("$262Schema löschen"))
                        Exit Sub
                    End If
                Next
                ' Exit For right after Remove is required, because continuing a For Each over a
                ' list that has just changed raises an exception.
                Settings.AlarmSchemas.Remove(schema)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the first item whose name matches the chosen entry, then refreshes the combo boxes
    ''' and the tree. Deleting a schema also rebuilds the device grid, and deleting a user alarm
    ''' refreshes the alarm choices.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If cbDelete.SelectedIndex = -1 Then Exit Sub
            If m_SelectedSetting IsNot Nothing AndAlso TypeOf m_SelectedSetting Is String Then
                Select Case CType(m_SelectedSetting, String)

                    Case "SCHEMA"
                        RemoveSchema(cbDelete.SelectedItem.ToString)
                        InitDeviceAllocation()
                    Case "ALARM"
                        For Each alarm As UserAlarm In Settings.UserAlarms
                            If alarm.Name = cbDelete.SelectedItem.ToString Then
                                Settings.UserAlarms.Remove(alarm)
                                UpdateAlarmList()
                                Exit For
                            End If
                        Next
                    Case "TIME"
                        For Each tip As TimeProfil In Settings.TimeProfiles
                            If tip.Name = cbDelete.SelectedItem.ToString Then
                                Settings.TimeProfiles.Remove(tip)
                                Exit For
                            End If
                        Next
                    Case "EVENT"
                        For Each event2 As EventProfil In Settings.EventProfiles
                            If event2.Name = cbDelete.SelectedItem.ToString Then
                                Settings.EventProfiles.Remove(event2)
                                Exit For
                            End If
                        Next
                        
                End Select
                InitCopyDeleteCombobox(CType(m_SelectedSetting, String))
                AlarmTreeView1.InitTree()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Function CreateIDAlarmSchema() As Integer
        Dim id As Integer = 0
        ' The next ID is the highest ID + 1, whatever the order. IDs 1, 5, 2 give 6. Deleting
        ' the highest item lets its ID be handed out again. An empty list gives 1.
        If Settings.AlarmSchemas.Count > 0 Then id = Settings.AlarmSchemas.Max(Function(x) x.ID)
        Return id + 1
    End Function
    ''' <summary>
    ''' Works like CreateIDAlarmSchema but scans only the given schema's entries, so the same
    ''' EntryID can occur in different schemas.
    ''' </summary>
    Private Function CreateIDAlarmEntry(ByVal schema As AlarmSchema) As Integer
        Dim id As Integer = 0
        If schema.Alarms.Count > 0 Then id = schema.Alarms.Max(Function(x) x.EntryID)
        Return id + 1
    End Function

    Private Function CreateIDAlarmProfil() As Integer
        ' The base of 100 makes the first user alarm 101 when none exist, above every fixed code
        ' in UpdateAlarmList. If alarms exist, the next ID is their maximum + 1, even when that
        ' maximum is below 100.
        Dim id As Integer = 100
        If Settings.UserAlarms.Count > 0 Then id = Settings.UserAlarms.Max(Function(x) x.ID)
        Return id + 1
    End Function
    Private Function CreateIDTimeProfil() As Integer
        Dim id As Integer = 0
        If Settings.TimeProfiles.Count > 0 Then id = Settings.TimeProfiles.Max(Function(x) x.ID)
        Return id + 1
    End Function
    Private Function CreateIDEventProfil() As Integer
        Dim id As Integer = 0
        If Settings.EventProfiles.Count > 0 Then id = Settings.EventProfiles.Max(Function(x) x.ID)
        Return id + 1
    End Function
    ''' <summary>
    ''' Runs for every PropertyChanged an item raises, whichever property changed, and refreshes the
    ''' tree names and the alarm choices. Only schemas also need the device grid rebuilt, because
    ''' their names are its column headers.
    ''' </summary>
    Private Sub NameChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        AlarmTreeView1.UpdateNodeNames()
        UpdateAlarmList()
        If TypeOf sender Is AlarmSchema Then InitDeviceAllocation()
    End Sub
End Class
