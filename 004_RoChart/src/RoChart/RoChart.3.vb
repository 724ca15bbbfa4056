' Builds and handles the chart's right-click menu, and paints overlays on the chart. PopupEvent
' picks a menu from WorkingMode and the current selection: SelectedGraph first, then
' SelectedLabel, then CurrentUtil. Log-file mode is handed to LogFileModePopUp. The click handlers
' then act on the same SelectedGraph or SelectedLabel index, so the selection must still match the
' menu that was built when a handler runs. User labels are kept as the last NumberOfUserLabels
' entries of ChartLabels.LabelsCollection, and the add, attach and delete handlers keep that count
' in step with the collection. Chart_Paint draws the roller line and the zoom rectangle and moves
' the manual-scale text boxes, while RotateLabels and SearchGraph hit-test screen points against
' labels and series.
Imports System.Resources

Imports C1.Win.C1Chart


Namespace RoChart
Partial Public Class RoChart
	Inherits C1.Win.C1Chart.C1Chart

    '============================================================
    '     Context Menu event Handler
    '     ********************************************************************
    '     Sub: PopupEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    '     ********************************************************************
    '------------------------------------------------------------

    Private Sub PopupEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        Try
            ' When ContextMenuStripDisabled is set, the menu is not rebuilt and keeps whatever
            ' items it already had.
            If ContextMenuStripDisabled Then Return

            ' In online mode the menu is emptied, so a right-click shows no items at all.
            If Me.WorkingMode = eWorkingMode.OnlineMode Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.ContextMenu1.MenuItems.Clear()
                Exit Sub
            End If

            ' Log-file mode has its own, smaller set of menus, built by LogFileModePopUp with the
            ' same selection order.
            If Me.WorkingMode = eWorkingMode.LogFileMode Then
                Me.LogFileModePopUp()
                Exit Sub
            End If

            ' The order of the checks matters: a selected graph wins over a selected label, and
            ' the chart-level menu is built only when neither is selected. A negative index means
            ' nothing of that kind is selected.
            If Me.SelectedGraph >= 0 Then
                'Graph selected => Popup menu "Graph"
                Me.Cursor = System.Windows.Forms.Cursors.Default

                ContextMenu1.MenuItems.Clear()
                MenuItemHideGraph.Text = Txt.txtShowGraph

                ContextMenu1.MenuItems.Add(MenuItemHideGraph)
                MenuItemShowExclusive.Text = Txt.txtShowExclusive
                ' The item is checked only when this graph is the one currently shown alone, so
                ' the same item works as a toggle in ShowExclusive_Click.
                If Me.GraphSettings1(SelectedGraph).VisibleState = GraphSettings.eVisibleState.ExclusiveVisible Then
                    MenuItemShowExclusive.Checked = True
                Else
                    MenuItemShowExclusive.Checked = False
                End If
                ContextMenu1.MenuItems.Add(MenuItemShowExclusive)

                MenuItemShowAlarm.Text = Txt.txtShowAlarmZone
                ' Checked only when alarm zones are enabled and belong to this graph's index;
                ' alarm zones tied to another graph leave it unchecked.
                MenuItemShowAlarm.Checked = (Me.AlarmZoneSettings.AlarmZonesEnabled AndAlso _
                                             Me.AlarmZoneSettings.AlarmZonesSerieIndex = SelectedGraph)
                ContextMenu1.MenuItems.Add(MenuItemShowAlarm)
                MenuItemAttachLabel.Text = Txt.txtAttachLabel
                ContextMenu1.MenuItems.Add(MenuItemAttachLabel)

                MenuItemShowAll.Text = Txt.txtShowAll
                ContextMenu1.MenuItems.Add(MenuItemShowAll)

            Else
                If Me.SelectedLabel >= 0 Then
                    'Label selected=> Popup menu "Label"
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    ContextMenu1.MenuItems.Clear()
                    MenuItemEditLabel.Text = Txt.txtEditLabel
                    ContextMenu1.MenuItems.Add(MenuItemEditLabel)
                    MenuItemDeleteLabel.Text = Txt.txtDeleteLabel
                    ContextMenu1.MenuItems.Add(MenuItemDeleteLabel)
                    ' Orientation choices appear only for labels attached to a series (SeriesIndex
                    ' of 0 or more); a label with a negative SeriesIndex offers just Edit and
                    ' Delete.
                    If Me.ChartLabels(Me.SelectedLabel).AttachMethodData.SeriesIndex >= 0 Then
                        MenuItemLabelOrientation.Text = Txt.txtLabelOrientation
                        ContextMenu1.MenuItems.Add(MenuItemLabelOrientation)

                        ' The orientation item was added third, after Edit and Delete, so
                        ' MenuItems(2) is that item. Its submenu is emptied and refilled on every
                        ' popup, with each angle entry wired to one compass handler below, e.g.
                        ' 90° to LabelEast_Click.
                        ContextMenu1.MenuItems(2).MenuItems.Clear()
                        MenuItemLabelNorth.Text = "0°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorth)
                        MenuItemLabelNorthEast.Text = "45°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorthEast)
                        MenuItemLabelEast.Text = "90°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelEast)
                        MenuItemLabelSouthEast.Text = "135°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouthEast)
                        MenuItemLabelSouth.Text = "180°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouth)
                        MenuItemLabelSouthWest.Text = "225°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouthWest)
                        MenuItemLabelWest.Text = "270°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelWest)
                        MenuItemLabelNorthWest.Text = "315°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorthWest)

                    End If


                Else
                    ' With the magnifier tool active and nothing selected, the menu is left empty.
                    If Me.CurrentUtil = eUtil.Magnifier Then
                        ContextMenu1.MenuItems.Clear()
                    Else
                        'Nothing selected => Popup menu "Chart"
                        Me.Cursor = System.Windows.Forms.Cursors.Default

                        ContextMenu1.MenuItems.Clear()
                        MenuItemAddLabel.Text = Txt.txtAddLabel
                        ContextMenu1.MenuItems.Add(MenuItemAddLabel)
                        MenuItemShowAll.Text = Txt.txtShowAll
                        ContextMenu1.MenuItems.Add(MenuItemShowAll)
                    End If
                End If

            End If

        Catch ex As Exception
            ' Errors are reported through the RoChartException event instead of being rethrown, so
            ' a failing popup does not propagate to the caller.
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the log-file mode menus with the same selection order as PopupEvent. A selected graph
    ''' gets only Attach label, a selected label gets Edit, Delete and orientation, and the chart
    ''' gets only Add label. No show, hide, exclusive or alarm entries are offered in this mode.
    ''' </summary>
    Private Sub LogFileModePopUp()
        Try
            If Me.SelectedGraph >= 0 Then
                'Graph selected => Popup menu "Graph"
                Me.Cursor = System.Windows.Forms.Cursors.Default


                ContextMenu1.MenuItems.Clear()
                MenuItemAttachLabel.Text = Txt.txtAttachLabel
                ContextMenu1.MenuItems.Add(MenuItemAttachLabel)
            Else
                If Me.SelectedLabel >= 0 Then
                    'Label selected=> Popup menu "Label"
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    ContextMenu1.MenuItems.Clear()
                    MenuItemEditLabel.Text = Txt.txtEditLabel
                    ContextMenu1.MenuItems.Add(MenuItemEditLabel)
                    MenuItemDeleteLabel.Text = Txt.txtDeleteLabel
                    ContextMenu1.MenuItems.Add(MenuItemDeleteLabel)

                    ' As in PopupEvent, orientation entries need a label attached to a series, and
                    ' the submenu is reached by index 2 because Edit and Delete were added first.
                    If Me.ChartLabels(Me.SelectedLabel).AttachMethodData.SeriesIndex >= 0 Then
                        MenuItemLabelOrientation.Text = Txt.txtLabelOrientation
                        ContextMenu1.MenuItems.Add(MenuItemLabelOrientation)
                        ContextMenu1.MenuItems(2).MenuItems.Clear()
                        MenuItemLabelNorth.Text = "0°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorth)
                        MenuItemLabelNorthEast.Text = "45°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorthEast)
                        MenuItemLabelEast.Text = "90°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelEast)
                        MenuItemLabelSouthEast.Text = "135°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouthEast)
                        MenuItemLabelSouth.Text = "180°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouth)
                        MenuItemLabelSouthWest.Text = "225°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelSouthWest)
                        MenuItemLabelWest.Text = "270°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelWest)
                        MenuItemLabelNorthWest.Text = "315°"
                        ContextMenu1.MenuItems(2).MenuItems.Add(MenuItemLabelNorthWest)

                    End If

                Else
                    'Nothing selected => Popup menu "Chart"
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    ContextMenu1.MenuItems.Clear()
                    MenuItemAddLabel.Text = Txt.txtAddLabel
                    ContextMenu1.MenuItems.Add(MenuItemAddLabel)

                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
    '============================================================
    '    Sub: HideGraph_Click
    '    ********************************************************************
    '    Sub: HideGraph_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub HideGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHideGraph.Click
        Try
            ' Only acts when a graph is selected. It clears the graph's selection flag, restores
            ' its line style, marks it Unvisible, hides the series and its legend entry, hides
            ' user labels attached to it and clears SelectedGraph.
            If Me.SelectedGraph >= 0 Then
                GraphSettings1(SelectedGraph).IsSelected = False
                Dim x, i, j As Integer

                ' GraphSettings1 maps a graph number to its chart group (YAxis) and to its series
                ' index inside that group. These two indices address the series in
                ' ChartGroupsCollection below.
                x = Me.GraphSettings1(SelectedGraph).YAxis
                i = Me.GraphSettings1(SelectedGraph).SeriesIndex

                ' The style table wraps every 24 graphs, and the colour lookup is shifted by
                ' ColorOffset. For example, graph 25 with ColorOffset 3 takes thickness and
                ' pattern from entry 1 and colour from entry (25 + 3) Mod 24 = 4.
                Me.ChartGroups.ChartGroupsCollection(x).ChartData.SeriesList(i).LineStyle.Thickness = Me.Settings.GraphStyle(SelectedGraph Mod 24).Thickness
                Me.ChartGroups.ChartGroupsCollection(x).ChartData.SeriesList(i).LineStyle.Color = Me.Settings.GraphStyle((SelectedGraph + Me.ColorOffset) Mod 24).Color
                Me.ChartGroups.ChartGroupsCollection(x).ChartData.SeriesList(i).LineStyle.Pattern = Me.Settings.GraphStyle(SelectedGraph Mod 24).LineStyle
                Me.GraphSettings1(SelectedGraph).VisibleState = GraphSettings.eVisibleState.Unvisible

                ' Both the series display and its legend entry are turned off, so the hidden graph
                ' also disappears from the legend.
                Me.ChartGroups.ChartGroupsCollection(x).ChartData.SeriesList(i).Display = SeriesDisplayEnum.Hide
                Me.ChartGroups.ChartGroupsCollection(x).ChartData.SeriesList(i).LegendEntry = False

                ' User labels are the last NumberOfUserLabels slots; with 10 labels of which 3 are
                ' user labels, indices 7 to 9 are scanned. Only labels attached to this same group
                ' and series are hidden, and labels on other graphs stay visible.
                For j = ChartLabels.LabelsCollection.Count - Me.NumberOfUserLabels To ChartLabels.LabelsCollection.Count - 1
                    If Me.ChartLabels(j).AttachMethodData.GroupIndex = x AndAlso _
                       Me.ChartLabels(j).AttachMethodData.SeriesIndex = i Then
                        Me.ChartLabels(j).Visible = False
                    End If
                Next

                ' -1 marks that no graph is selected, so the graph menu is not offered for the now
                ' hidden graph.
                Me.SelectedGraph = -1

            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub


    '============================================================
    '    Sub: ShowAll_Click
    '    ********************************************************************
    '    Sub: ShowAll_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub ShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemShowAll.Click
        Dim Index, GroupIndex, SerieIndex, FirstUserLabel As Integer

        Try
            ' Any selected graph is unselected and exclusive view is undone first, and only then
            ' is every graph made visible again.
            If Me.SelectedGraph >= 0 Then
                Me.UnselectGraph(SelectedGraph)
            End If
            UndoShowExclusive()
            For Index = 0 To GraphSettings1.Length - 1
                ' Unused slots in GraphSettings1 hold Nothing and are skipped, so gaps in the
                ' array do not raise errors.
                If GraphSettings1(Index) Is Nothing Then Continue For
                GroupIndex = GraphSettings1(Index).YAxis
                SerieIndex = GraphSettings1(Index).SeriesIndex
                GraphSettings1(Index).VisibleState = GraphSettings.eVisibleState.Visible

                ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SerieIndex).Display = SeriesDisplayEnum.Show


                'Add legend after show all
                ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SerieIndex).LegendEntry = True

            Next

            ' The primary Y axis is always turned on here. AxisY2 is only ever turned on in this
            ' method, never off, so it keeps its previous state when group 1 is empty.
            Me.ChartArea.AxisY.Visible = True
            'Show second Y axis only if group 1 has series
            If (ChartGroups.Group1.ChartData.SeriesList.Count > 0) Then
                Me.ChartArea.AxisY2.Visible = True
            End If
            'Display All Labels
            For Index = ChartLabels.LabelsCollection.Count - Me.NumberOfUserLabels To Me.ChartLabels.LabelsCollection.Count - 1
                ' Uses the same trailing user-label range as HideGraph_Click, so labels hidden
                ' along with their graph become visible again.
                Me.ChartLabels(Index).Visible = True
            Next

            'Display Alarm zones
            If Me.ChartArea.PlotArea.AlarmZones.Count = 2 Then
                ' Both alarm zones are made visible together with the two labels at FirstUserLabel
                ' and FirstUserLabel + 1.
                Me.ChartArea.PlotArea.AlarmZones(0).Visible = True
                Me.ChartArea.PlotArea.AlarmZones(1).Visible = True
                ' In roller mode the first of the two labels is at the series count of group 0,
                ' plus one, plus the series count of group 1. For example, 3 and 2 series give 3 +
                ' 1 + 2 = 6, so labels 6 and 7 are shown. Otherwise they are labels 0 and 1.
                If Me.CurrentUtil = eUtil.Roller Then
                    FirstUserLabel = ChartGroups.Group0.ChartData.SeriesList.Count + 1
                    FirstUserLabel = FirstUserLabel + ChartGroups.Group1.ChartData.SeriesList.Count
                Else
                    FirstUserLabel = 0
                End If
                ChartLabels(FirstUserLabel).Visible = True
                ChartLabels(FirstUserLabel + 1).Visible = True
            End If


            ' After everything is visible, the zoom is reset and grid alignment is restored from
            ' Settings.
            ZoomInit()

            GridAlign = Settings.GridAlign

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try

    End Sub

    '============================================================
    '    Sub: ShowExclusive_Click
    '    ********************************************************************
    '    Sub: ShowExclusive_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub ShowExclusive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemShowExclusive.Click
        Try
            ' Toggles the view. A graph already shown exclusively goes back to the normal view,
            ' and any other graph becomes the only one shown. In both cases the graph is then
            ' unselected and the zoom reset.
            If Me.SelectedGraph >= 0 Then

                If GraphSettings1(SelectedGraph).VisibleState = GraphSettings.eVisibleState.ExclusiveVisible Then

                    UndoShowExclusive()
                Else
                    ShowGraphExclusive(SelectedGraph)
                End If
                Me.UnselectGraph(SelectedGraph)
                ZoomInit()

            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: ShowRoller_Click
    '    ********************************************************************
    '    Sub: ShowRoller_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub ShowRoller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemShowRoller.Click
        Try
            ' Toggles the roller tool. Turning it off returns to no tool in online mode and to the
            ' selector tool in every other mode.
            If Me.Util = eUtil.Roller Then
                If Me.WorkingMode = eWorkingMode.OnlineMode Then
                    Me.Util = eUtil.None
                Else
                    Me.Util = eUtil.Selector
                End If
            Else
                Me.Util = eUtil.Roller
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: DefaultView_Click
    '    ********************************************************************
    '    Sub: DefaultView_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub DefaultView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDefaultView.Click
        Try
            ' The zoom is reset in every mode. In online mode the X, Y and Y2 axes are also put
            ' back on automatic minimum and maximum, so the chart computes their ranges from the
            ' data.
            ZoomInit()
            If Me.WorkingMode = eWorkingMode.OnlineMode Then
                Me.ChartArea.AxisX.AutoMin = True
                Me.ChartArea.AxisX.AutoMax = True

                Me.ChartArea.AxisY.AutoMin = True
                Me.ChartArea.AxisY.AutoMax = True

                Me.ChartArea.AxisY2.AutoMin = True
                Me.ChartArea.AxisY2.AutoMax = True
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: ShowAlarm_Click
    '    ********************************************************************
    '    Sub: ShowAlarm_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub ShowAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemShowAlarm.Click
        ' Passes the selected graph index, which may be -1, to listeners of AlarmZoneShowClick.
        ' The alarm zones themselves are not changed here.
        RaiseEvent AlarmZoneShowClick(Me.SelectedGraph)
    End Sub

    '============================================================
    '    Sub: AddLabel_Click
    '    ********************************************************************
    '    Sub: AddLabel_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub AddLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAddLabel.Click
        Try
            ' Puts the chart into AddLabel click mode and shows a cross cursor, then creates the
            ' new label.
            Me.ClickEventMode = eClickEvent.AddLabel

            Me.Cursor = System.Windows.Forms.Cursors.Cross

            ' The count grows before the label is appended, so the new label falls inside the
            ' trailing user-label range used by HideGraph_Click and ShowAll_Click.
            Me.NumberOfUserLabels += 1

            ' The count taken before AddNewLabel is the new label's index; for example, with 5
            ' labels the new one is label 5.
            Dim Index As Integer = Me.ChartLabels.LabelsCollection.Count

            Me.ChartLabels.LabelsCollection.AddNewLabel()
            ' The label is attached by coordinate at (50, 50), not connected and with no offset.
            ' It gets a pale yellow background and the default label text.
            Me.ChartLabels(Index).AttachMethod = AttachMethodEnum.Coordinate
            Me.ChartLabels(Index).Compass = LabelCompassEnum.NorthEast
            Me.ChartLabels(Index).Connected = False
            Me.ChartLabels(Index).Offset = 0
            Me.ChartLabels(Index).Style.BackColor = System.Drawing.Color.LightGoldenrodYellow
            Me.ChartLabels(Index).Text = Txt.txtLabelDefaultText
            Me.ChartLabels(Index).AttachMethodData.X = 50
            Me.ChartLabels(Index).AttachMethodData.Y = 50
            Me.ChartLabels(Index).Visible = True

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub:AttachLabel_Click
    '    ********************************************************************
    '    Sub: AttachLabel_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub AttachLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAttachLabel.Click
        Try
            ' Works like AddLabel_Click, but the new label is attached by data index to the
            ' selected graph's group and series at point 0, connected, with an offset of 10. The
            ' graph is read through GraphSettings1(SelectedGraph), so a graph must be selected.
            Me.ClickEventMode = eClickEvent.AttachLabel

            Dim Index As Integer
            Dim ChartGroupIndex As Integer
            Dim ChartDataIndex As Integer

            Me.NumberOfUserLabels += 1
            ChartGroupIndex = GraphSettings1(SelectedGraph).YAxis
            ChartDataIndex = GraphSettings1(SelectedGraph).SeriesIndex

            Me.Cursor = System.Windows.Forms.Cursors.Cross
            ' As in AddLabel_Click, the count read before AddNewLabel is the index of the label
            ' being created.
            Index = Me.ChartLabels.LabelsCollection.Count
            Me.ChartLabels.LabelsCollection.AddNewLabel()
            Me.ChartLabels(Index).AttachMethod = AttachMethodEnum.DataIndex
            Me.ChartLabels(Index).Compass = LabelCompassEnum.NorthEast
            Me.ChartLabels(Index).Connected = True
            Me.ChartLabels(Index).Offset = 10
            Me.ChartLabels(Index).Style.BackColor = System.Drawing.Color.LightGoldenrodYellow
            Me.ChartLabels(Index).Visible = True
            Me.ChartLabels(Index).AttachMethodData.GroupIndex = ChartGroupIndex
            Me.ChartLabels(Index).AttachMethodData.SeriesIndex = ChartDataIndex
            Me.ChartLabels(Index).AttachMethodData.PointIndex = 0
            Me.ChartLabels(Index).Text = "Label"

            ' SelectedGraph is saved before UnselectGraph and written back afterwards, so the
            ' graph index is still set once the graph is unselected.
            Index = SelectedGraph

            Me.UnselectGraph(SelectedGraph)

            SelectedGraph = Index

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub


    '============================================================
    '    Sub: EditLabel_Click
    '    ********************************************************************
    '    Sub: EditLabel_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub EditLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditLabel.Click
        ' Edits the label that was selected when the menu was built.
        EditLabel(Me.SelectedLabel)
    End Sub

    '============================================================
    '    Sub: DeleteLabel_Click
    '    ********************************************************************
    '    Sub: DeleteLabel_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub DeleteLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDeleteLabel.Click
        Try
            Dim LocalLabel As C1.Win.C1Chart.Label
            ' Group and series are read before RemoveAt so they are still available for the
            ' LabelChanged event after the label has left the collection.
            LocalLabel = Me.ChartLabels.LabelsCollection(Me.SelectedLabel)


            Dim SeriesIndex As Integer = LocalLabel.AttachMethodData.SeriesIndex
            Dim GroupIndex As Integer = LocalLabel.AttachMethodData.GroupIndex

            Me.ChartLabels.LabelsCollection.RemoveAt(Me.SelectedLabel)

            ' Decrementing keeps NumberOfUserLabels equal to the number of trailing user labels.
            ' Clearing SelectedLabel stops later handlers from using an index that may now refer
            ' to a different label.
            Me.NumberOfUserLabels -= 1

            Me.SelectedLabel = -1

            ' Notify listeners
            RaiseEvent LabelChanged(Me, New LabelChangedEventArgs(SeriesIndex, GroupIndex))

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: LabelNorth_Click
    '    ********************************************************************
    '    Sub: LabelNorth_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelNorth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelNorth.Click
        Try
            ' Handler for the 0° entry: it sets the label's compass direction and clears the label
            ' selection. The orientation handlers below follow the same pattern with another
            ' compass value.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.North
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try

    End Sub

    '============================================================
    '    Sub: LabelNorthEast_Click
    '    ********************************************************************
    '    Sub: LabelNorthEast_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelNorthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelNorthEast.Click
        Try
            ' Handler for the 45° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.NorthEast
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try


    End Sub

    '============================================================
    '    Sub: LabelEast_Click
    '    ********************************************************************
    '    Sub: LabelEast_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelEast.Click
        Try
            ' Handler for the 90° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.East
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: LabelSouthEast_Click
    '    ********************************************************************
    '    Sub: LabelSouthEast_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelSouthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelSouthEast.Click
        Try
            ' Handler for the 135° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.SouthEast
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: LabelSouth_Click
    '    ********************************************************************
    '    Sub: LabelSouth_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelSouth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelSouth.Click
        Try
            ' Handler for the 180° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.South
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Sub: LabelSouthWest_Click
    '    ********************************************************************
    '    Sub: LabelSouthWest_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub LabelSouthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelSouthWest.Click
        Try
            ' Handler for the 225° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.SouthWest
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
    '============================================================
    '    Sub: LabelWest_Click
    '    ********************************************************************
    '    Sub: LabelWest_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
    Private Sub LabelWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelWest.Click
        Try
            ' Handler for the 270° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.West
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
    '============================================================
    '    Sub: LabelNorthWest_Click
    '    ********************************************************************
    '    Sub: LabelNorthWest_Click(ByVal sender As Object,ByVal e As EventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
    Private Sub LabelNorthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLabelNorthWest.Click
        Try
            ' Handler for the 315° entry.
            Me.ChartLabels.LabelsCollection(Me.SelectedLabel).Compass = LabelCompassEnum.NorthWest
            Me.SelectedLabel = -1
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub
    '============================================================
    '    Sub: Chart_Paint
    '    This event procedure gets called by the system when the chart is drawn
    '    and can be used to draw custom content on the chart.
    '    ********************************************************************
    '    Sub: Chart_Paint(ByVal sender As Object,ByVal e As PaintEventArgs)
    '    ********************************************************************
    '------------------------------------------------------------
Private Sub Chart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            Dim RollerXPos As Integer
            Dim ScaleFactorY As Double
            Dim Xpos, YPos, Height, Width As Integer

            ' The roller line is drawn only when the roller tool is active and at least one label
            ' exists, because its position comes from the X data coordinate of label 0.
            If Me.CurrentUtil = eUtil.Roller AndAlso Me.ChartLabels.LabelsCollection.Count > 0 Then
                ' The pen is built from Settings.RollerStyle on every paint and disposed right
                ' after drawing.
                Dim Pen1 As New System.Drawing.Pen(Color.Black, 1)
                Pen1.DashStyle = Settings.RollerStyle.Style
                Pen1.Width = Settings.RollerStyle.Width
                Pen1.Color = Settings.RollerStyle.Color

                ' Gives the fraction of the X-axis range at which label 0 sits, despite the Y in
                ' the variable's name. For example, an axis from 0 to 100 with X = 25 gives 0.25.
                ScaleFactorY = (ChartLabels(0).AttachMethodData.X - ChartArea.AxisX.Min) / (ChartArea.AxisX.Max - ChartArea.AxisX.Min)

                ' Turns the fraction into a pixel position: a plot area starting at X 40 and 400
                ' wide gives 40 + 0.25 * 400 = 140. The line then runs the full height of the plot
                ' area.
                RollerXPos = CInt(ChartArea.PlotArea.Location.X + ScaleFactorY * ChartArea.PlotArea.Size.Width)

                e.Graphics.DrawLine(Pen1, RollerXPos, ChartArea.PlotArea.Location.Y, RollerXPos, ChartArea.PlotArea.Location.Y + ChartArea.PlotArea.Size.Height)
                Pen1.Dispose()

            End If
            ' While a zoom rectangle is being dragged, the two corners are ordered so that width
            ' and height are never negative. For example, corners at X 200 and 120 give Xpos 120
            ' and Width 80; Y is handled the same way.
            If Me.ZoomStatus = eDrawRectangle.MOUSE_MOVE Then
                If Me.XPos2 < Me.XPos1 Then
                    Xpos = Me.XPos2
                    Width = Me.XPos1 - Me.XPos2
                Else
                    Xpos = Me.XPos1
                    Width = Me.XPos2 - Me.XPos1
                End If
                If Me.YPos2 < Me.YPos1 Then
                    YPos = Me.YPos2
                    Height = Me.YPos1 - Me.YPos2
                Else
                    YPos = Me.YPos1
                    Height = Me.YPos2 - Me.YPos1
                End If

                ' The rectangle pen is built from Settings.RectangleStyle on every paint and
                ' disposed after drawing.
                Dim Pen2 As New System.Drawing.Pen(Color.Black, 1)
                Pen2.DashStyle = Settings.RectangleStyle.Style
                Pen2.Width = Settings.RectangleStyle.Width
                Pen2.Color = Settings.RectangleStyle.Color
                e.Graphics.DrawRectangle(Pen2, Xpos, YPos, Width, Height)
                Pen2.Dispose()
            End If

            If Settings.ManualScale Then
                ' In manual scale mode the Y1 min and max text boxes sit at the left edge, centred
                ' on the bottom and top edges of the plot area. For example, a plot top of 30,
                ' height 300 and box height 20 give min at 320 and max at 20.
                Me.txtScaleY1Min.Left = 5
                Me.txtScaleY1Max.Left = 5
                Me.txtScaleY1Min.Top = CInt(Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height - Me.txtScaleY1Min.Height / 2)
                Me.txtScaleY1Max.Top = CInt(Me.ChartArea.PlotArea.Location.Y - Me.txtScaleY1Min.Height / 2)
            End If

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    '============================================================
    '    Function: RotateLabels
    '    ********************************************************************
    '    Function: RotateLabels(ByVal X As Integer, ByVal Y As Integer) As Boolean
    '    ********************************************************************
    '------------------------------------------------------------
    Private Function RotateLabels(ByVal X As Integer, ByVal Y As Integer) As Boolean

        ' Finds the first label that is not label 0 and not a user label and that contains the
        ' point strictly inside its bounds, then rotates its compass. It returns True only when
        ' such a label was found.
        Dim i, found As Integer
        found = -1
        ' With zero or one label there is nothing to test, so found stays -1 and the function
        ' returns False.
        If Me.ChartLabels.LabelsCollection.Count > 1 Then

            ' Label 0 is skipped and the trailing user labels are excluded; with 10 labels of
            ' which 3 are user labels, labels 1 to 6 are tested.
            For i = 1 To ChartLabels.LabelsCollection.Count - Me.NumberOfUserLabels - 1
                If X > Me.ChartLabels(i).Location.X Then
                    If X < (Me.ChartLabels(i).Location.X + Me.ChartLabels(i).Size.Width) Then
                        If Y > Me.ChartLabels(i).Location.Y Then
                            If Y < (Me.ChartLabels(i).Location.Y + Me.ChartLabels(i).Size.Height) Then
                                found = i
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next i
        End If
        If found > -1 Then
            RotateLabels = True
            ' The compass value steps up by two until it reaches NorthWest, after which it wraps
            ' back to NorthEast.
            If Me.ChartLabels(found).Compass < LabelCompassEnum.NorthWest Then
                Me.ChartLabels(found).Compass += 2
            Else
                Me.ChartLabels(found).Compass = LabelCompassEnum.NorthEast
            End If
        Else
            RotateLabels = False
        End If
    End Function

    '============================================================
    '    Function: SearchGraph
    '    ********************************************************************
    '    Function:  SearchGraph(ByVal X As Integer, ByVal Y As Integer) As Boolean
    '    ********************************************************************
    '------------------------------------------------------------
    Private Function SearchGraph(ByVal X As Integer, ByVal Y As Integer) As Boolean
        Dim ChartGroupIndex As Integer
        Dim ChartDataIndex As Integer
        Dim ShortestDistance As Integer

        ' Returns True when CoordToDataIndex reports a distance below SELECT_GRAPH_DIST in group
        ' 0, or else in group 1. Group 0 is tried first, so it wins when both groups are close.
        ' The group and point indices that CoordToDataIndex returns are not kept by this function.
        SearchGraph = False

        Try
            If Me.ChartGroups.Group0.CoordToDataIndex(X, Y, CoordinateFocusEnum.YCoord, ChartGroupIndex, ChartDataIndex, ShortestDistance) Then
                If ShortestDistance < SELECT_GRAPH_DIST Then
                    'Graph found
                    SearchGraph = True
                    Exit Function
                End If
            End If
            ' Only reached when group 0 had no point close enough. The ByRef variables are
            ' overwritten by this second search.
            If Me.ChartGroups.Group1.CoordToDataIndex(X, Y, CoordinateFocusEnum.YCoord, ChartGroupIndex, ChartDataIndex, ShortestDistance) Then
                If ShortestDistance < SELECT_GRAPH_DIST Then
                    'Graph found
                    SearchGraph = True
                    Exit Function
                End If
            End If
        Catch ex As Exception
            ' On an error the event is raised and the function returns False, the value set before
            ' the Try.
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function


End Class
End Namespace
