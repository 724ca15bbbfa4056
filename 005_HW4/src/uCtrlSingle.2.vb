' Builds and switches the views of a single-device measurement user control. InitControl clamps
' the stored font size, calls set_uCtrlSingle to create the child controls, chart, online list and
' optional OPC list and to load captions from the language file, and then selects the stored start
' tab. set_uCtrlSingle fills DataHeader before calling AddColumns, which rebuilds the online
' list's columns from the saved column order and visibility and records each column position's
' header type in HeaderKonfig. Licence IDs decide which tab pages are removed and whether the OPC
' list exists at all. TabCtrl_SelectedIndexChanged reacts to tab changes only after
' set_uCtrlSingle has tagged TabCtrl with "InitOK".
Imports IxlaVia
Imports RoChart
Imports ZedGraph
Imports JaldaTro

Partial Public Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

#Region "Form Load"

    ''' <summary>
    ''' Runs the whole control setup once. Any exception is logged and the rest of the setup is
    ''' skipped, but the Finally block still sets FormLoad to True.
    ''' </summary>
    Private Sub InitControl()
        Try
            'Double Buffering einschalten
            SetStyle(ControlStyles.DoubleBuffer, True)
            ' UserPaint and AllPaintingInWmPaint are set together with DoubleBuffer, so the
            ' control paints itself in one pass, which reduces flicker.
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' Clamps the saved font size into the range 10..50 and writes the result back into the
            ' settings. For example, 8 becomes 10 and 60 becomes 50.
            If StrHW4Set.iSingleFont < 10 Then StrHW4Set.iSingleFont = 10
            If StrHW4Set.iSingleFont > 50 Then StrHW4Set.iSingleFont = 50
            PnlValues.Font = New Font(PnlValues.Font.FontFamily, StrHW4Set.iSingleFont)

            '---------------------------------------------------------------------------------------
            'hier finden Sie den Code zur Einstellung der Display Elemente
            set_uCtrlSingle()
            '---------------------------------------------------------------------------------------

            'Start View; 0)Numerische Ansicht 1)Lineare Ansicht
            TabCtrl.SelectedIndex = StrViewData.SelectedTab

        Catch ex As Exception
            ' Errors are only logged, and nothing is rethrown to the caller.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            'Formload ist abgeschlossen
            FormLoad = True
        End Try
    End Sub


    '######################################################################################################
    '######################################################################################################
    Sub set_uCtrlSingle()
        ' An exception in any step, for example a missing background bitmap in Image.FromFile,
        ' jumps straight to the Catch. Every later caption, list and tab adjustment is then
        ' skipped.
        Try
            'ich habe die Möglichkeit die einzelnen Boxen zu Designen zu Verschieben zu verschönern 
            '#################################Einstellung der Panels
            '###############################################
            '###################################Hauptelemente
            '###############################################

            TabCtrl.Dock = DockStyle.Fill
            ' Setting this tag early opens TabCtrl_SelectedIndexChanged. Tab removals further down
            ' and the start-tab selection in InitControl are therefore handled like user changes.
            TabCtrl.Tag = "InitOK"
            PnlPiC.Dock = DockStyle.Fill
            PBoxMain.Dock = DockStyle.Fill


            ' The log configuration and auto-download controls are created here on every call.
            ' Each one fills one half of SplitContainer1.
            UCtrlLogConfig1 = New uCtrlLogConfig
            SplitContainer1.Panel1.Controls.Add(UCtrlLogConfig1)
            UCtrlLogConfig1.Dock = DockStyle.Fill


            UCtrlAutoDownload1 = New uCtrlAutoDownload
            SplitContainer1.Panel2.Controls.Add(UCtrlAutoDownload1)
            UCtrlAutoDownload1.Dock = DockStyle.Fill

            SplitContainer1.SplitterDistance = 420


            ' The width comes from the _Y setting and the height from the _X setting.
            PnlValues.Size = New System.Drawing.Size(StrHW4Set.iSplitter_uCtrlSingle_Y, StrHW4Set.iSplitter_uCtrlSingle_X)    'Z.Bsp. 450,320

            '###############################################
            '###############################################
            'Now we set some texts
            '###############################################
            '###############################################

            TabMessen.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000020")
            ViewSetup.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000026")
            TabNumeric.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000021")
            TabSetting.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000022")


            ' The logo bitmap is loaded from the application's picture folder only when the
            ' background option is on and the OEM flag is off. Otherwise the panel's own
            ' background image is reused.
            If StrHW4Set.bShowBackgroundImageHW4 And Not StrHW4Set.OEM Then
                PBoxMain.Image = Image.FromFile(Var.AppDirectory & "/picture/Wlogo1.bmp")
            Else
                PBoxMain.Image = PnlValues.BackgroundImage 'Empty
            End If
            PBoxMain.Visible = True
            ' Lets pending window messages, such as paints, run before the slower chart and list
            ' setup that follows.
            Application.DoEvents()

            Dim LoopCount As Integer
            '#######################################
            'Initialisierung des Multichart
            '#######################################

            Dim ChartText As RoChart.RoChart.tsChartText    'From Rochart namespace
            With ChartText
                .txtAddLabel = INI.ReadLanguageFile("[form.frmViewData]", "001000")
                .txtAttachLabel = INI.ReadLanguageFile("[form.frmViewData]", "001001")
                .txtDefaultView = INI.ReadLanguageFile("[form.frmViewData]", "001002")
                .txtDeleteLabel = INI.ReadLanguageFile("[form.frmViewData]", "001003")
                .txtEditLabel = INI.ReadLanguageFile("[form.frmViewData]", "001004")
                .txtLabelDefaultText = INI.ReadLanguageFile("[form.frmViewData]", "001005")
                .txtShowAlarmZone = INI.ReadLanguageFile("[form.frmViewData]", "001006")
                .txtShowAll = INI.ReadLanguageFile("[form.frmViewData]", "001007")
                .txtShowExclusive = INI.ReadLanguageFile("[form.frmViewData]", "001008")
                .txtShowGraph = INI.ReadLanguageFile("[form.frmViewData]", "001009")
                .txtShowRoller = INI.ReadLanguageFile("[form.frmViewData]", "001010")
                .txtLabelOrientation = INI.ReadLanguageFile("[form.frmViewData]", "001011")
            End With
            ' The chart control must be created and added to PnlChart before ChangeChartSetting is
            ' called on it.
            multiChart = New MultiChartControl
            multiChart.Dock = DockStyle.Fill
            PnlChart.Controls.Add(multiChart)

            Call ChangeChartSetting()
            Application.DoEvents()

            '#######################################
            'Initialisierung des ListView; DataGrid
            '#######################################
            'Das DataGrid wird normaler weise nicht angezeigt

            ListRecord.Columns.Add("", 100, HorizontalAlignment.Center)
            ' The detail list gets five columns with empty headers, at widths of 100, 120, 120,
            ' 120 and 180 pixels.
            ListRecord.Columns.Add("", 120, HorizontalAlignment.Center)
            ListRecord.Columns.Add("", 120, HorizontalAlignment.Center)
            ListRecord.Columns.Add("", 120, HorizontalAlignment.Center)
            ListRecord.Columns.Add("", 180, HorizontalAlignment.Center)

            '#######################################
            'Initialisierung des neuen LsVOnlineData
            '#######################################


            LsVOnlineData = New RoListView
            LsVOnlineData.View = View.Details
            LsVOnlineData.BorderStyle = BorderStyle.None
            PnlValues.Controls.Add(LsVOnlineData)
            LsVOnlineData.Dock = DockStyle.Fill

            LsVOnlineData.Visible = True

            Dim iOnlineDataPos, iOnlineDataWidth As Integer
            Dim iOnlineDataWidthReduce As Integer

            ' Each DataHeader slot gets a fresh ColumnHeader. The array must hold at least 20
            ' entries, because indices 0 to 19 are written below.
            For LoopCount = 0 To DataHeader.Length - 1
                DataHeader(LoopCount) = New ColumnHeader
            Next
            DataHeader(0).Text = "#"
            DataHeader(1).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000052") 'Now
            DataHeader(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") 'Relative Time
            DataHeader(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000013") 'Date
            DataHeader(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") 'Time
            DataHeader(5).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000017") 'Temp
            DataHeader(6).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") 'Humi
            DataHeader(7).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000024") 'Verg. Taupunkt
            DataHeader(8).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000019") & " 1" 'Analog1
            DataHeader(9).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000019") & " 2" 'Analog2
            DataHeader(10).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000051") 'CO2
            DataHeader(11).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000027") 'Relais
            DataHeader(12).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000050") 'Druck in hPa
            DataHeader(13).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000053") 'Signal
            DataHeader(14).Text = "!"                               'Alarm
            DataHeader(15).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000025") 'Mass
            DataHeader(16).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000633")
            DataHeader(17).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000634")
            DataHeader(18).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000635")
            DataHeader(19).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000636")

            ' AddColumns needs both the DataHeader captions and LsVOnlineData to be in place, so
            ' it runs only after both are set up.
            AddColumns()
            ResetDataGrid()
            Application.DoEvents()


            '#######################################
            'Initialisierung des LsVOPC
            '#######################################
            iOnlineDataPos = 100
            iOnlineDataWidth = 120
            iOnlineDataWidthReduce = 680
            ' For the listed licence IDs the OPC tab page is removed and LsVOPC is never created.
            ' UpdateOpcLanguage checks for that Nothing case.
            If StrLiscense.ByLiscenseID = 24 Or StrLiscense.ByLiscenseID = 20 Or StrLiscense.ByLiscenseID = 64 Or StrLiscense.ByLiscenseID = 86 Or StrLiscense.ByLiscenseID = 90 Then
                TabCtrl.TabPages.Remove(TabOPC)
            Else
                TabOPC.ResumeLayout(False)
                PnlOPC.ResumeLayout(False)
                PnlSetOPC.Dock = DockStyle.Top
                PnlOPC.Dock = DockStyle.Fill
                TabOPC.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000404") 'OPC

                LsVOPC = New RoListView
                LsVOPC.OwnerDraw = False
                LsVOPC.View = View.Details
                LsVOPC.CheckBoxes = True
                LsVOPC.HeaderStyle = ColumnHeaderStyle.Nonclickable
                LsVOPC.FullRowSelect = False

                PnlSetOPC.Controls.Add(LsVOPC)
                LsVOPC.Dock = DockStyle.Fill

                LsVOPC.Visible = True

                LsVOPC.Columns.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000405"), iOnlineDataPos, HorizontalAlignment.Center) 'Pos
                LsVOPC.Columns.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000406"), iOnlineDataWidth, HorizontalAlignment.Center) 'Typ
                ' The description column is 680 + 1000 = 1680 pixels wide.
                LsVOPC.Columns.Add(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000407"), iOnlineDataWidthReduce + 1000, HorizontalAlignment.Center) 'Beschreibung

                LsVOPC.Columns(0).TextAlign = HorizontalAlignment.Left
                LsVOPC.Columns(1).TextAlign = HorizontalAlignment.Left
                LsVOPC.Columns(2).TextAlign = HorizontalAlignment.Left
                Label1.Text = INI.ReadLanguageFile("[form.UserKey]", "000050") 'Login

                'Pos setzen in der OPC Spalte
                Dim li As ListViewItem
                For LoopCount = 0 To 3
                    ' Adds rows "1" to "4", each with the image index of its loop position.
                    ' UseItemStyleForSubItems is False so that individual cells can be styled on
                    ' their own.
                    li = LsVOPC.Items.Add(CStr(LoopCount + 1), LoopCount)
                    li.UseItemStyleForSubItems = False
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                Next
                'Typ setzen in der OPC Spalte
                LsVOPC.Items(0).SubItems(1).Text = "DeviceInfo"
                LsVOPC.Items(1).SubItems(1).Text = "MeasuringInfos"
                LsVOPC.Items(2).SubItems(1).Text = "Alert"
                If LsVOPC.Items.Count > 3 Then LsVOPC.Items(3).SubItems(1).Text = "File"

                'Beschreibung setzen in der OPC Spalte
                LsVOPC.Items(0).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000408") 'Device Info
                LsVOPC.Items(1).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000409") 'Messungs Info
                LsVOPC.Items(2).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000417")
                If LsVOPC.Items.Count > 3 Then LsVOPC.Items(3).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000410")

                PnlSetOPC.Controls.Add(LsVOPC)
            End If
            ' This licence list is separate from the OPC list above. Removing pages shifts the
            ' index of every later page, and the tab handler's checks on index 1 and 2 depend on
            ' those positions.
            If StrLiscense.ByLiscenseID = 24 Or StrLiscense.ByLiscenseID = 20 Or StrLiscense.ByLiscenseID = 64 Or StrLiscense.ByLiscenseID = 88 Or StrLiscense.ByLiscenseID = 90 Then
                TabCtrl.TabPages.Remove(TabQuick)
                TabCtrl.TabPages.Remove(tpAwAwTherm)
            End If
            lblAnsicht.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000500") 'Ansicht
            lblAlarmSchema.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000513") 'Alarmschema

            '#######################################
            'Initialisierung der CheckBoxen
            '#######################################
            ckbProbe1.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000501") 'Probe 1
            ckbProbe2.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000502") 'Probe 2
            ckbProbe3.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000503") 'Probe 3
            ckbProbe4.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000504") 'Probe 4
            ckbProbe5.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000505") 'Probe 5
            ckbProbe6.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000506") 'Probe 6
            ckbProbe7.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000507") 'Probe 7
            ckbDI.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000508") 'Digital-IN
            ckbFormula.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000509") 'Formula
            ckbRelais1.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 1" 'Relais1
            ckbRelais2.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 2" 'Relais 2
            ckbRelais3.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 3" 'Relais 3
            ckbRelais4.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 4" 'Relais 4
            ckbRelais5.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 5" 'Relais 5
            ckbRelais6.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " 6" 'Relais 6
            '#######################################
            'Initialisierung des Buttons
            '#######################################
            btnAlarmSchema.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000515") 'Schema speichern


            '#######################################
            'Initialisierung der TabPages
            '#######################################

            TabQuick.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000607") 'Schnell
            ' Both quick tab pages get the same caption key.
            tpAwAwTherm.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000607") 'Schnell

            ' Licence ID 20 also loses the settings and view setup pages. This comes on top of the
            ' pages it already lost in the two checks above.
            If StrLiscense.ByLiscenseID = 20 Then
                TabCtrl.TabPages.Remove(TabSetting)
                TabCtrl.TabPages.Remove(ViewSetup)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the online list columns. The alarm column always comes first, then visible headers
    ''' in the saved order, then any visible headers the saved order did not name. For example, with
    ''' Order = {5, 3, 14} and Visible true for 0, 3, 5 and 14, the columns are 14, 5, 3, 0.
    ''' HeaderKonfig becomes ONLINE_RECORDING, 5, 3, 0 for those positions.
    ''' </summary>
    Sub AddColumns()
        Try
            Dim LoopCount, i, iIndex As Integer
            Dim AnzahlSpalteAl As Integer
            Dim CoIndexList As List(Of Integer)
            Dim PreEle() As Integer

            Dim ListValues As List(Of eHeaderType)

            ' After Clear, the reused DataHeader objects are no longer in the list. The Contains
            ' checks below then start from an empty set.
            LsVOnlineData.Columns.Clear()
            AnzahlSpalteAl = 0
            'Image Liste setzen
            LsVOnlineData.SmallImageList = ImageListTrv
            ' Position 0 holds the alarm column, but its HeaderKonfig entry is ONLINE_RECORDING
            ' and not header 14.
            HeaderKonfig(0) = eHeaderType.ONLINE_RECORDING
            AnzahlSpalteAl = AnzahlSpalteAl + 1

            ' füge zu erst die Alarm Spalte in die Liste
            DataHeader(14).Width = StrHW4Set.ColumnsSettings.Width(14) 'Alarme
            DataHeader(14).TextAlign = HorizontalAlignment.Center
            LsVOnlineData.Columns.Add(DataHeader(14))

            'Erst alle abarbeiten die im gespeicherten Array die Reihenfolge beschreiben
            For i = 0 To StrHW4Set.ColumnsSettings.Order.Length - 1
                iIndex = StrHW4Set.ColumnsSettings.Order(i)
                'If in der Reihenfolge der merhmalheader als sichtbar markiert ist und noch nicht als Header vorhanden ist 

                'muß der Header hinzugefügt werden

                If StrHW4Set.ColumnsSettings.Visible(iIndex) And iIndex <> 14 _
                    AndAlso Not LsVOnlineData.Columns.Contains(DataHeader(iIndex)) Then
                    ' The Contains check keeps a header from being added twice, even if the saved
                    ' order names the same index more than once.
                    HeaderKonfig(AnzahlSpalteAl) = CType(iIndex, eHeaderType)
                    AnzahlSpalteAl = AnzahlSpalteAl + 1

                    DataHeader(iIndex).Width = StrHW4Set.ColumnsSettings.Width(iIndex)
                    DataHeader(iIndex).TextAlign = HorizontalAlignment.Center
                    LsVOnlineData.Columns.Add(DataHeader(iIndex))
                End If
            Next
            'Danach die Anderen die beim einlesen nicht vorhanden waren
            For i = 0 To StrHW4Set.ColumnsSettings.Visible.Length - 1
                ' This second pass picks up visible headers that are missing from the saved order,
                ' in ascending index order.
                If StrHW4Set.ColumnsSettings.Visible(i) And i <> 14 _
                      AndAlso Not LsVOnlineData.Columns.Contains(DataHeader(i)) Then

                    HeaderKonfig(AnzahlSpalteAl) = CType(i, eHeaderType)
                    AnzahlSpalteAl = AnzahlSpalteAl + 1

                    DataHeader(i).Width = StrHW4Set.ColumnsSettings.Width(i)
                    DataHeader(i).TextAlign = HorizontalAlignment.Center
                    LsVOnlineData.Columns.Add(DataHeader(i))
                End If
            Next


            ' Collects the display positions of headers 0, 1, 11, 13 and 14, in that fixed order,
            ' skipping any not in the list (Index is -1). For example, if only 0 and 14 are shown,
            ' at positions 3 and 0, PreEle becomes {3, 0}. If none are shown, it becomes Nothing.
            ReDim PreEle(4)
            iIndex = 0
            If DataHeader(0).Index >= 0 Then
                PreEle(iIndex) = DataHeader(0).Index
                iIndex = iIndex + 1
            End If
            If DataHeader(1).Index >= 0 Then
                PreEle(iIndex) = DataHeader(1).Index
                iIndex = iIndex + 1
            End If
            If DataHeader(11).Index >= 0 Then
                PreEle(iIndex) = DataHeader(11).Index
                iIndex = iIndex + 1
            End If
            If DataHeader(13).Index >= 0 Then
                PreEle(iIndex) = DataHeader(13).Index
                iIndex = iIndex + 1
            End If
            If DataHeader(14).Index >= 0 Then
                PreEle(iIndex) = DataHeader(14).Index
                iIndex = iIndex + 1
            End If
            If iIndex > 0 Then
                ReDim Preserve PreEle(0 To iIndex - 1)
            Else
                PreEle = Nothing
            End If
            LsVOnlineData.SetRowSelectColumns(PreEle)


            'Definition welche Spalten immer angezeigt werden, auch bei schmalen.
            ListValues = New List(Of eHeaderType)
            CoIndexList = New List(Of Integer)

            ListValues.Add(eHeaderType.ANALOG)
            ListValues.Add(eHeaderType.CALC)
            ListValues.Add(eHeaderType.DIGITAL_INPUT1)
            ListValues.Add(eHeaderType.DIGITAL_INPUT2)
            ListValues.Add(eHeaderType.FORMULA)
            ListValues.Add(eHeaderType.HUMI)
            ListValues.Add(eHeaderType.PRESSURE)
            ListValues.Add(eHeaderType.RELAIS)
            ListValues.Add(eHeaderType.TEMP)
            ListValues.Add(eHeaderType.VALUE1)
            ListValues.Add(eHeaderType.VALUE2)
            ListValues.Add(eHeaderType.DEWPOINT)
            ListValues.Add(eHeaderType.CO2)
            ListValues.Add(eHeaderType.BATTERY)
            ListValues.Add(eHeaderType.SIGNAL)

            For Each iValue As eHeaderType In ListValues
                If DataHeader(iValue).Index >= 0 Then
                    CoIndexList.Add(DataHeader(iValue).Index)
                End If
            Next
            LsVOnlineData.SetRowSelectFullColumns(CoIndexList)

            '############Listing Reset;contents#
            For LoopCount = 0 To DataItem.Length - 1
                DataItem(LoopCount) = New ListViewItem
                DataItem(LoopCount).Tag = LoopCount
                DataItem(LoopCount).UseItemStyleForSubItems = False
                DataItem(LoopCount).ImageIndex = -1

                For i = 1 To LsVOnlineData.Columns.Count - 1
                    DataItem(LoopCount).SubItems.Add("")
                Next
            Next
            LsVOnlineData.Tag = Nothing 'LetzteMeldung zurücksetzen
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the OPC captions with the same keys that set_uCtrlSingle uses. It assumes the OPC
    ''' rows built there are still in place.
    ''' </summary>
    Sub UpdateOpcLanguage()
        Try
            If LsVOPC IsNot Nothing Then
                TabOPC.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000404") 'OPC
                LsVOPC.Columns(0).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000405") 'Pos
                LsVOPC.Columns(1).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000406") 'Typ
                LsVOPC.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000407") 'Beschreibung

                'Typ setzen in der OPC Spalte
                LsVOPC.Items(0).SubItems(1).Text = "DeviceInfo"
                LsVOPC.Items(1).SubItems(1).Text = "MeasuringInfos"
                LsVOPC.Items(2).SubItems(1).Text = "Alert"
                If LsVOPC.Items.Count > 3 Then LsVOPC.Items(3).SubItems(1).Text = "File"
                'Beschreibung setzen in der OPC Spalte
                LsVOPC.Items(0).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000408") 'Device Info
                LsVOPC.Items(1).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000409") 'Messungs Info
                LsVOPC.Items(2).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000417")
                If LsVOPC.Items.Count > 3 Then LsVOPC.Items(3).SubItems(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000410")

                Label1.Text = INI.ReadLanguageFile("[form.UserKey]", "000050") 'Login
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Sub ResetDataGrid()
        Dim drNew As DataRow
        Try
            If drNew IsNot Nothing Then
                drNew.Item(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012")) = "  "
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' When online monitoring is on, the tab control is shown and brought in front whatever
    ''' bOnlineViewCart is. When it is off, the picture panel is shown instead, and the tab control
    ''' stays disabled.
    ''' </summary>
    Public Sub MakeResize(ByVal Xsize As System.Drawing.Size)
        Try
            Me.Size = Xsize
            If StrHW4Set.bOnlineMonitoring And StrHW4Set.bOnlineViewCart Then
                PnlPiC.Visible = False
                TabCtrl.Visible = True
                TabCtrl.BringToFront()
            End If

            If StrHW4Set.bOnlineMonitoring And Not StrHW4Set.bOnlineViewCart Then
                PnlPiC.Visible = False
                TabCtrl.Visible = True
                TabCtrl.BringToFront()
            End If
            If Not StrHW4Set.bOnlineMonitoring Then
                TabCtrl.Visible = False
                PnlPiC.Visible = True
                PnlPiC.BringToFront()
            End If
            TabCtrl.Enabled = StrHW4Set.bOnlineMonitoring
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TabCtrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtrl.SelectedIndexChanged
        Try
            ' Ignores selection changes until set_uCtrlSingle has tagged the control.
            If TabCtrl.Tag <> "InitOK" Then Exit Sub

            ' Leaving the page at index 3 resets the control and raises ViewChanged before the new
            ' page is handled.
            If meOldTab = 3 Then
                resetMe()
                RaiseEvent ViewChanged()
            End If

            'Switch
            If TabCtrl.SelectedIndex = 0 Then
            ElseIf TabCtrl.SelectedIndex = 1 Then
                ' MyNewNumer runs first, so pikLoggdata receives the number it has just set.
                MyNewNumer()
                pikLoggdata(myNumber)
            ElseIf TabCtrl.SelectedIndex = 2 Then
                UCtrlLogConfig1.InitLoggConfig(StrTrv_.iMem, StrUnit, StrMyUnitDB)
                ' Logging settings are read-only when the application is in read-only mode or the
                ' user lacks the OnlineLogging right.
                UCtrlLogConfig1.ReadOnlyMode = INI.ReadOnlyMode Or Not Var.meRight(eUserRights.OnlineLogging)
                ShowAutoDownload()
            ElseIf TabCtrl.SelectedTab.Name = "TabOPC" Then
                ' The OPC page is checked by name, because licence-based removals can change its
                ' index. For the listed licence IDs the page stays open.
                If StrLiscense.ByLiscenseID = 88 Or _
                    StrLiscense.ByLiscenseID = 99 Or _
                    StrLiscense.ByLiscenseID = 98 Or _
                    StrLiscense.ByLiscenseID = 1 Or _
                    StrLiscense.ByLiscenseID = 5 Or _
                    StrLiscense.ByLiscenseID = 12 Then

                Else
                    MsgBox(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000411"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[HW4.Global]", "000003"))
                    ' Setting the index back raises this handler again for the previous page
                    ' before meOldTab is stored below. meOldTab therefore ends up as the restored
                    ' index.
                    TabCtrl.SelectedIndex = meOldTab

                End If
            ElseIf TabCtrl.SelectedTab.Name = "TabQuick" Then
            End If
            ' Remembers the current page for the leave check at the start of the next call.
            meOldTab = TabCtrl.SelectedIndex
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
