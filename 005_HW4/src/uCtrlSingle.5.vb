' Displays and edits the data of one selected unit in a user control. MyNewNumer copies the
' current unit index into myNumber, and every other method reads that index to pick the unit's
' entry in StrUnit (settings) and StrMyUnitDB (runtime data). resetMe does the full rebuild after
' the selection changes: list rows, checkboxes, probe combo box, OPC options, logging and alarm
' sub-controls, and the alarm tab pages. pickAll is the lighter refresh, and it redraws the log
' list and chart only once FormLoad is True. Most entry points catch exceptions and hand them to
' Event_Logg instead of rethrowing.
Imports RoChart

Partial Public Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

#Region "Old Version"
    ''' <summary>
    ''' Redraws the chart on each refresh. The chart's visibility is reapplied from
    ''' StrHW4Set.bOnlineViewCart every time, so changing that setting takes effect on the next
    ''' refresh, and a hidden chart skips UpdateCharts.
    ''' </summary>
    Private Sub pikGrafdata()
        Try
            'Grafik Aktualisieren
            If FormLoad = False Then Exit Sub
            multiChart.Visible = IniFile.StrHW4Set.bOnlineViewCart
            If multiChart.Visible = False Then Exit Sub
            multiChart.UpdateCharts()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Public Sub uCtrlSingleData()
        Try
            ' pickAll already logs its own exceptions, so this outer handler only sees failures
            ' raised outside its Try block.
            pickAll() 'Alle Messdaten Abholen und Anzeigen!
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub pickAll()
        Try
            ' PnlValues.TabIndex stores the font size applied last, so a new Font is built only
            ' when iSingleFont changes. For example, with TabIndex 9 and iSingleFont 12, the panel
            ' gets size 12 and TabIndex becomes 12, and the next call skips this block.
            If PnlValues.TabIndex <> StrHW4Set.iSingleFont Then
                PnlValues.Font = New Font(PnlValues.Font.FontFamily, StrHW4Set.iSingleFont)
                PnlValues.TabIndex = StrHW4Set.iSingleFont
            End If

            'Formload=Ansichten wurden geladen
            MyNewNumer()


            ' And and AndAlso share one precedence and evaluate left to right, so
            ' StrMyUnitDB(myNumber) is indexed only after myNumber >= 0 and FormLoad are both
            ' True. The -1 that MyNewNumer sets on failure therefore never reaches the array.
            If myNumber >= 0 And FormLoad = True AndAlso StrMyUnitDB(myNumber).MyDatumZeit IsNot Nothing Then
                ' The log list is filled only while the tab at index 1 is showing, but the chart
                ' is refreshed on every pass.
                If TabCtrl.SelectedIndex = 1 Then
                    pikLoggdata(myNumber)
                End If

                Call pikGrafdata()
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the chart style from StrViewData.ChartData to multiChart. If the background image
    ''' cannot be loaded from the picture folder under AppDirectory, the exception is logged before
    ''' UpdateChartSettings runs, so no style change is applied.
    ''' </summary>
    Public Sub ChangeChartSetting()
        Try
            Dim ChartSetting As RoChart.RoChart.tsChartStyle = StrViewData.ChartData

            If StrViewData.ShowBackgroundImage Then
                multiChart.BackgroundImage = System.Drawing.Bitmap.FromFile(AppDirectory & "/picture/Wlogo1.bmp")
                ' The bitmap is tiled, and both the chart and the plot area are set to transparent
                ' so the image shows through.
                multiChart.BackgroundImageLayout = ImageLayout.Tile
                multiChart.BackColor = Color.Transparent
                ChartSetting.ChartBackgroundColor = Color.Transparent
                ChartSetting.PlotAreaBackgroundColor = Color.Transparent
            Else
                multiChart.BackgroundImage = Nothing
                ' Without an image, the control's own back color follows the chart background
                ' color from the style.
                multiChart.BackColor = StrViewData.ChartData.ChartBackgroundColor
            End If

            multiChart.UpdateChartSettings(ChartSetting)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets myNumber from StrTrv_.iMem and caps it at the last StrUnit index. For example, iMem 7
    ''' with 5 units gives 4. A negative value is not raised, and an empty StrUnit gives -1.
    ''' </summary>
    Public Sub MyNewNumer()
        Try
            myNumber = StrTrv_.iMem
            If myNumber >= StrUnit.Length Then
                myNumber = StrUnit.Length - 1
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' Any failure, such as StrUnit being Nothing, leaves -1, which pickAll and resetMe
            ' treat as no unit.
            myNumber = -1
        End Try
    End Sub

    ''' <summary>
    ''' Clears the list view selection, then selects cells from a ";"-separated list of numbers. A
    ''' Nothing string leaves the selection empty.
    ''' </summary>
    Private Sub SetSelectedListViewItems(ByVal configString As String)
        LsVOnlineData.UnSelectAll()
        If configString Is Nothing Then Exit Sub
        Dim items As String()
        Dim splitString As Char() = {";"c}

        items = configString.Split(splitString)

        Dim row, col As Integer

        For Each i As String In items
            ' The string comparison skips empty entries, such as the one after a trailing ";". Val
            ' reads leading digits and yields 0 for non-numeric text.
            If i > "" Then
                ' Each number n is split into n Mod 64 and n \ 64, which are passed to SelectItem
                ' as row and column. For example, 130 gives 2 and 2.
                row = CInt(Val(i) Mod 64)
                col = CInt(CLng(Val(i)) \ 64)
                LsVOnlineData.SelectItem(row, col)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Packs each selected cell as Row * 64 + Column, written with no decimals and followed by ";".
    ''' For example, row 1 column 1 gives "65;".
    ''' </summary>
    Private Function SaveSelectedListViewItems() As String
        Dim SelectedItems() As RoListView.tsSelectedInfo = Nothing
        LsVOnlineData.GetSelectedArray(SelectedItems)

        ' Result starts as Nothing, so an empty selection array returns Nothing. resetMe stores
        ' that value, and on the next visit it selects the first row instead.
        Dim Result As String = Nothing

        For Each Item As RoListView.tsSelectedInfo In SelectedItems
            Result &= Format(Item.Row * 64 + Item.Column, "0") & ";"
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Rebuilds the alarm schema combo box. If AlarmSettings is Nothing, the box stays empty.
    ''' </summary>
    Public Sub RefreshAlarmSchemaList()
        cbAlarmSchema.Items.Clear()

        If Var.INI.AlarmSettings Is Nothing Then Exit Sub

        ' Position 0 shows a language-file text in place of schema 0's name. Schemas from index 1
        ' keep their position, so combo index i matches AlarmSchemas(i).
        cbAlarmSchema.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000514"))

        For i As Integer = 1 To INI.AlarmSettings.AlarmSchemas.Count - 1
            cbAlarmSchema.Items.Add(INI.AlarmSettings.AlarmSchemas(i).Name)
        Next

        ' Selects the schema whose ID equals the unit's AlarmSchema. When several match, the last
        ' one wins, and when none match, nothing is selected. Unit index 0 is skipped here, as it
        ' is in resetMe.
        If myNumber > 0 Then
            For i As Integer = 0 To INI.AlarmSettings.AlarmSchemas.Count - 1
                If INI.AlarmSettings.AlarmSchemas(i).ID = StrUnit(myNumber).AlarmSchema Then
                    cbAlarmSchema.SelectedIndex = i
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole view for the unit in myNumber. S has one slot for each of the 15 DataItem
    ''' rows and records where each visible row ends up in the list and the combo box.
    ''' </summary>
    Public Sub resetMe()
        Dim j, i As Integer
        Dim S() As Integer = New Integer(14) {}

        Try
            ' myNumber must be refreshed first, because RefreshAlarmSchemaList and everything
            ' after it read it.
            MyNewNumer()

            RefreshAlarmSchemaList()

            ' Tag still holds the index of the unit shown before this call (set further down). Its
            ' selection is saved back to that unit before the list is cleared, so it can be
            ' restored when that unit is shown again. The Length check guards against a shorter
            ' unit list.
            If LsVOnlineData.Tag IsNot Nothing Then
                If LsVOnlineData.Tag < StrUnit.Length Then
                    StrUnit(CInt(LsVOnlineData.Tag)).SelectedItems = SaveSelectedListViewItems()
                End If
            End If

            'Alle Anzeigen deaktiviert
            For j = 0 To DataItem.Length - 1
                ' Colors of all 15 rows are reset even when the method exits just below.
                For i = 0 To DataItem(j).SubItems.Count - 1
                    DataItem(j).SubItems(i).ForeColor = Color.Black
                    DataItem(j).SubItems(i).BackColor = Color.White
                Next
            Next

            ' Index 0 and the failure value -1 stop here, because everything that follows reads a
            ' real unit entry.
            If myNumber <= 0 Then Exit Sub


            ' Probes are only switched visible here, never hidden.
            For k = 0 To IniFile.StrUnit(myNumber).RecordSettings.Count - 1
                If IniFile.StrUnit(myNumber).RecordSettings(k).Activated Then
                    IniFile.StrUnit(myNumber).SetProbeVisible(k, True)
                End If
            Next

            'Aktivieren der Ansichten
            If meRight(eUserRights.OpenOptions) Then
                ' The OpenOptions right controls both the alarm schema button and column
                ' reordering.
                btnAlarmSchema.Enabled = True
                LsVOnlineData.AllowColumnReorder = True
            Else
                LsVOnlineData.AllowColumnReorder = False
                btnAlarmSchema.Enabled = False
            End If

            ' BeginUpdate and EndUpdate suppress redrawing while the rows are added. Tag is
            ' updated so the next call saves the selection to this unit.
            LsVOnlineData.BeginUpdate()
            LsVOnlineData.Items.Clear()
            LsVOnlineData.Tag = myNumber

            ' Rows are added in fixed DataItem order 0 to 14, each gated by its own flag. The
            ' combo box and the S mapping below follow the same order, so all three must change
            ' together.
            If StrUnit(myNumber).bSeeF1FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(0))
            If StrUnit(myNumber).bSeeF2FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(1))
            If StrUnit(myNumber).bSeeF3FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(2))
            If StrUnit(myNumber).bSeeOF4FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(3))
            If StrUnit(myNumber).bSeeOF5FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(4))
            If StrUnit(myNumber).bSeeOF6FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(5))
            If StrUnit(myNumber).bSeeOF7FormProgNT = True Then LsVOnlineData.Items.Add(DataItem(6))
            If StrUnit(myNumber).bSeeODFormProgNT = True Then LsVOnlineData.Items.Add(DataItem(7))

            If StrUnit(myNumber).bSeeFormula = True Then LsVOnlineData.Items.Add(DataItem(8))
            If StrUnit(myNumber).bSeeRelais1 = True Then LsVOnlineData.Items.Add(DataItem(9))
            If StrUnit(myNumber).bSeeRelais2 = True Then LsVOnlineData.Items.Add(DataItem(10))
            If StrUnit(myNumber).bSeeRelais3 = True Then LsVOnlineData.Items.Add(DataItem(11))
            If StrUnit(myNumber).bSeeRelais4 = True Then LsVOnlineData.Items.Add(DataItem(12))
            If StrUnit(myNumber).bSeeRelais5 = True Then LsVOnlineData.Items.Add(DataItem(13))
            If StrUnit(myNumber).bSeeRelais6 = True Then LsVOnlineData.Items.Add(DataItem(14))

            LsVOnlineData.EndUpdate()

            ' A stored selection string is restored. Without one, the first row is selected.
            If StrUnit(myNumber).SelectedItems IsNot Nothing Then
                SetSelectedListViewItems(StrUnit(myNumber).SelectedItems)
            Else
                LsVOnlineData.SelectFirstRow()
            End If

            SelectEvent()

            ShowAutoDownload()

            '*********************************************************************************
            'Haken Anzeigen!
            ckbProbe1.Checked = IniFile.StrUnit(myNumber).bSeeF1FormProgNT
            ckbProbe2.Checked = IniFile.StrUnit(myNumber).bSeeF2FormProgNT
            ckbProbe3.Checked = IniFile.StrUnit(myNumber).bSeeF3FormProgNT
            ckbProbe4.Checked = IniFile.StrUnit(myNumber).bSeeOF4FormProgNT
            ckbProbe5.Checked = IniFile.StrUnit(myNumber).bSeeOF5FormProgNT
            ckbProbe6.Checked = IniFile.StrUnit(myNumber).bSeeOF6FormProgNT
            ckbProbe7.Checked = IniFile.StrUnit(myNumber).bSeeOF7FormProgNT

            ckbDI.Checked = IniFile.StrUnit(myNumber).bSeeODFormProgNT

            ckbFormula.Checked = IniFile.StrUnit(myNumber).bSeeFormula
            ckbRelais1.Checked = IniFile.StrUnit(myNumber).bSeeRelais1
            ckbRelais2.Checked = IniFile.StrUnit(myNumber).bSeeRelais2
            ckbRelais3.Checked = IniFile.StrUnit(myNumber).bSeeRelais3
            ckbRelais4.Checked = IniFile.StrUnit(myNumber).bSeeRelais4
            ckbRelais5.Checked = IniFile.StrUnit(myNumber).bSeeRelais5
            ckbRelais6.Checked = IniFile.StrUnit(myNumber).bSeeRelais6

            ' All 15 checkboxes are editable only with the OpenOptions right.
            If meRight(eUserRights.OpenOptions) Then
                ckbProbe1.Enabled = True
                ckbProbe2.Enabled = True
                ckbProbe3.Enabled = True
                ckbProbe4.Enabled = True
                ckbProbe5.Enabled = True
                ckbProbe6.Enabled = True
                ckbProbe7.Enabled = True
                ckbDI.Enabled = True

                ckbFormula.Enabled = True
                ckbRelais1.Enabled = True
                ckbRelais2.Enabled = True
                ckbRelais3.Enabled = True
                ckbRelais4.Enabled = True
                ckbRelais5.Enabled = True
                ckbRelais6.Enabled = True
            Else
                ckbProbe1.Enabled = False
                ckbProbe2.Enabled = False
                ckbProbe3.Enabled = False
                ckbProbe4.Enabled = False
                ckbProbe5.Enabled = False
                ckbProbe6.Enabled = False
                ckbProbe7.Enabled = False
                ckbDI.Enabled = False

                ckbFormula.Enabled = False
                ckbRelais1.Enabled = False
                ckbRelais2.Enabled = False
                ckbRelais3.Enabled = False
                ckbRelais4.Enabled = False
                ckbRelais5.Enabled = False
                ckbRelais6.Enabled = False
            End If


            Call UpdateMonitoringInfo(myNumber)

            pikData(myNumber)

            ' The combo box is refilled only when probe data exists. Otherwise it stays empty
            ' after Clear.
            CmBxOnlineProb.Items.Clear()


            If StrMyUnitDB(myNumber).MyData.Probe IsNot Nothing Then
                If StrUnit(myNumber).bSeeF1FormProgNT = True Then
                    ' Probe(0) to Probe(6) supply the descriptions for the seven probe entries,
                    ' and the other entries use language-file texts.
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 1  (" & StrMyUnitDB(myNumber).MyData.Probe(0).Description & ")")
                End If
                If StrUnit(myNumber).bSeeF2FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 2  (" & StrMyUnitDB(myNumber).MyData.Probe(1).Description & ")")
                End If
                If StrUnit(myNumber).bSeeF3FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 3  (" & StrMyUnitDB(myNumber).MyData.Probe(2).Description & ")")
                End If
                If StrUnit(myNumber).bSeeOF4FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 4  (" & StrMyUnitDB(myNumber).MyData.Probe(3).Description & ")")
                End If
                If StrUnit(myNumber).bSeeOF5FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 5  (" & StrMyUnitDB(myNumber).MyData.Probe(4).Description & ")")
                End If
                If StrUnit(myNumber).bSeeOF6FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 6  (" & StrMyUnitDB(myNumber).MyData.Probe(5).Description & ")")
                End If
                If StrUnit(myNumber).bSeeOF7FormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000010") & " 7  (" & StrMyUnitDB(myNumber).MyData.Probe(6).Description & ")")
                End If

                If StrUnit(myNumber).bSeeODFormProgNT = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000508"))
                End If


                If StrUnit(myNumber).bSeeFormula = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000050"))
                End If
                If StrUnit(myNumber).bSeeRelais1 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 1")
                End If
                If StrUnit(myNumber).bSeeRelais2 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 2")
                End If
                If StrUnit(myNumber).bSeeRelais3 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 3")
                End If
                If StrUnit(myNumber).bSeeRelais4 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 4")
                End If
                If StrUnit(myNumber).bSeeRelais5 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 5")
                End If
                If StrUnit(myNumber).bSeeRelais6 = True Then
                    CmBxOnlineProb.Items.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 6")
                End If

                'Wert Speichern welche Sensoren aktive sind
                j = 0
                ' S(k) gets the position of row k among the visible rows, and j counts them. For
                ' example, with only F2 and Relais1 visible, S(1) = 0, S(9) = 1 and j = 2. Rows
                ' that are not visible keep 0.
                If StrUnit(myNumber).bSeeF1FormProgNT = True Then
                    S(0) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeF2FormProgNT = True Then
                    S(1) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeF3FormProgNT = True Then
                    S(2) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeOF4FormProgNT = True Then
                    S(3) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeOF5FormProgNT = True Then
                    S(4) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeOF6FormProgNT = True Then
                    S(5) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeOF7FormProgNT = True Then
                    S(6) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeODFormProgNT = True Then
                    S(7) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeFormula = True Then
                    S(8) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais1 = True Then
                    S(9) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais2 = True Then
                    S(10) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais3 = True Then
                    S(11) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais4 = True Then
                    S(12) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais5 = True Then
                    S(13) = j
                    j = j + 1
                End If
                If StrUnit(myNumber).bSeeRelais6 = True Then
                    S(14) = j
                    j = j + 1
                End If

                ' With nothing visible, the combo selection and the stored edit index are both
                ' reset to -1 before fillRecord runs.
                If j = 0 Then
                    CmBxOnlineProb.SelectedIndex = -1
                    StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = -1
                    Call fillRecord()
                Else
                    If StrMyUnitDB(myNumber).mySelectedProbOnlineEdit >= 0 Then
                        ' The stored edit index is a DataItem index from 0 to 14, and S translates
                        ' it to a combo position. In the example above, a stored 9 selects combo
                        ' entry 1, and a stored index for a hidden row maps to 0.
                        CmBxOnlineProb.SelectedIndex = S(StrMyUnitDB(myNumber).mySelectedProbOnlineEdit)
                    End If
                End If

            End If

            '*****************************************************************************************

            'Nun die OPC Funktionen Anzeigen
            If MyOPC IsNot Nothing Then
                ' Without the OPC right, the OPC list is disabled and Label1 is shown.
                If meRight(eUserRights.OPC) = False Then
                    Me.LsVOPC.Enabled = False
                    Me.Label1.Visible = True
                Else
                    Me.LsVOPC.Enabled = True
                    Me.Label1.Visible = False
                End If


                If myNumber <> 0 Then
                    ' For unit 1 with serial "HW4" or "HW4 Offline", all four OPC flags are
                    ' cleared in the shared settings, not just on screen.
                    If myNumber = 1 AndAlso (StrUnit(myNumber).sUnitSerialNumber = "HW4" Or StrUnit(myNumber).sUnitSerialNumber = "HW4 Offline") Then
                        StrUnit(1).bOpcMeasure = False
                        StrUnit(1).bOpcInfo = False
                        StrUnit(1).bOpcFile = False
                        StrUnit(1).bOpcAlert = False
                    End If

                    ' When OPC mode is on and SearchDouble returns True for the unit name, the
                    ' boxes are shown unchecked instead of showing the stored flags.
                    If StrHW4Set.bOpcMode AndAlso MyOPC.SearchDouble(StrUnit(myNumber).sUnitsName) = True Then
                        Me.LsVOPC.Items(0).Checked = False
                        Me.LsVOPC.Items(1).Checked = False
                        Me.LsVOPC.Items(2).Checked = False
                        ' A fourth item is kept only for unit IDs "L" and "K" and is removed for
                        ' all others.
                        If StrUnit(myNumber).sUnitID <> "L" And StrUnit(myNumber).sUnitID <> "K" Then
                            If (Me.LsVOPC.Items.Count > 3) Then Me.LsVOPC.Items(3).Remove()
                        End If

                        If (StrUnit(myNumber).sUnitID = "L" Or StrUnit(myNumber).sUnitID = "K") And Me.LsVOPC.Items.Count > 3 Then
                            Me.LsVOPC.Items(3).Checked = False
                        End If
                    Else

                        ' Items 0, 1 and 2 show bOpcInfo, bOpcMeasure and bOpcAlert, and item 3
                        ' shows bOpcFile.
                        Me.LsVOPC.Items(0).Checked = StrUnit(myNumber).bOpcInfo
                        Me.LsVOPC.Items(1).Checked = StrUnit(myNumber).bOpcMeasure
                        Me.LsVOPC.Items(2).Checked = StrUnit(myNumber).bOpcAlert

                        If StrUnit(myNumber).sUnitID <> "L" And StrUnit(myNumber).sUnitID <> "K" Then
                            If (Me.LsVOPC.Items.Count > 3) Then Me.LsVOPC.Items(3).Remove()
                        End If

                        If (StrUnit(myNumber).sUnitID = "L" Or StrUnit(myNumber).sUnitID = "K") And Me.LsVOPC.Items.Count > 3 Then
                            Me.LsVOPC.Items(3).Checked = StrUnit(myNumber).bOpcFile
                        End If

                    End If
                End If
            End If
            '*****************************************************************************************

            'Nun die Logging Einstellung anzeigen
            UCtrlLogConfig1.InitLoggConfig(myNumber, StrUnit, StrMyUnitDB)
            ' Logging settings become read-only under the global ReadOnlyMode or without the
            ' OnlineLogging right. The two alarm controls below follow only ReadOnlyMode.
            UCtrlLogConfig1.ReadOnlyMode = INI.ReadOnlyMode Or meRight(eUserRights.OnlineLogging) = False
            '*****************************************************************************************

            'Einstellung Alarm
            UCtrlAw1.Init(myNumber, StrUnit, StrMyUnitDB)
            UCtrlAw1.ReadOnlyMode = INI.ReadOnlyMode

            uctrlAwTherm.Init(myNumber, StrUnit, StrMyUnitDB)
            uctrlAwTherm.ReadOnlyMode = INI.ReadOnlyMode

            Dim SelectQuickTab As Boolean

            SelectQuickTab = False

            ' Records whether either alarm tab is active before the pages are swapped, because
            ' removing the selected page moves the selection.
            If Me.TabCtrl.SelectedTab Is Me.TabQuick Then
                SelectQuickTab = True
            End If

            If Me.TabCtrl.SelectedTab Is Me.tpAwAwTherm Then
                SelectQuickTab = True
            End If

            ' Units with ID "F" and type "110" get tpAwAwTherm in place of TabQuick, and all other
            ' units get the reverse. The Contains checks keep a page from being added twice.
            If (StrUnit(myNumber).sUnitID = "F" And StrUnit(myNumber).sUnitType = "110") Then

                If Not Me.TabCtrl.TabPages.Contains(Me.tpAwAwTherm) Then
                    Me.TabCtrl.TabPages.Add(Me.tpAwAwTherm)
                End If

                If Me.TabCtrl.TabPages.Contains(Me.TabQuick) Then
                    Me.TabCtrl.TabPages.Remove(Me.TabQuick)
                End If
            Else

                If Not Me.TabCtrl.TabPages.Contains(Me.TabQuick) Then
                    Me.TabCtrl.TabPages.Add(Me.TabQuick)
                End If

                If Me.TabCtrl.TabPages.Contains(Me.tpAwAwTherm) Then
                    Me.TabCtrl.TabPages.Remove(Me.tpAwAwTherm)
                End If
            End If

            ' Only one of the two pages is present at this point, so the user lands on whichever
            ' alarm tab replaced the one they had open.
            If SelectQuickTab AndAlso Me.TabCtrl.TabPages.Contains(Me.TabQuick) Then
                Me.TabCtrl.SelectedTab = Me.TabQuick
            End If

            If SelectQuickTab AndAlso Me.TabCtrl.TabPages.Contains(Me.tpAwAwTherm) Then
                Me.TabCtrl.SelectedTab = Me.tpAwAwTherm
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    Public Sub ZoomInit()
        ' Forwards to the chart only when it exists.
        If multiChart IsNot Nothing Then
            multiChart.ZoomInit()
        End If

    End Sub

    ''' <summary>
    ''' Passes the flag straight to the chart's SetRoller when the chart exists.
    ''' </summary>
    Public Sub SetRoller(ByVal enabled As Boolean)
        If multiChart IsNot Nothing Then
            multiChart.SetRoller(enabled)

        End If
    End Sub

    ''' <summary>
    ''' Empties the record list and the chart data. It then reapplies alarm zone visibility from
    ''' StrViewData.ShowAlarmZone, so the cleared chart matches the current setting.
    ''' </summary>
    Public Sub ClearData()
        Me.ListRecord.Items.Clear()

        If multiChart IsNot Nothing Then
            multiChart.ClearData()
            If StrViewData.ShowAlarmZone Then
                multiChart.ShowAlarmZones()
            Else
                multiChart.HideAlarmZone()
            End If
        End If

    End Sub

End Class
