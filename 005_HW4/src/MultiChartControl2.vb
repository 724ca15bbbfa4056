''' <summary>
''' Layer der die einzelnen LabeledCharts mit dem dazugehörigen Button anordnet.
''' 
''' Im Grunde handelt es sich um einen Wrapperlayer indem die öffentlichen Funktionen 
''' einfach nur weitergeleitet werden.
''' </summary>
Public Class MultiChartControl2

    ''' <summary>
    ''' Dictionary das die Charts mit den entsprechenden Typ verknüpft
    ''' </summary>
    Private _ChartDict As New Dictionary(Of MultiChartControl.ChartType, LabeledChart2)

    ''' <summary>
    ''' Auswahl der darzustellenden Graphen
    ''' </summary>
    Private _Selection As New Dictionary(Of MultiChartControl.ChartType, List(Of MultiChartControl.SingleSelection))

    ''' <summary>
    ''' The charts exist only from Load on. Before that _ChartDict is empty, and every loop over it
    ''' does nothing.
    ''' </summary>
    Private Sub MultiChartcontrol2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grafiken anlegen:
        CreateChartControls()
        UpdateControlsVisiblity()
        UpdateChartSelections()
    End Sub

    ''' <summary>
    ''' Die Auswahl übernehmen
    ''' </summary>
    Public Sub UpdateSelection(ByVal cs As MultiChartControl.ChartSelection)
        _Selection = cs.Selection
        ' The layout and titles are set from the new selection first, and then the charts get
        ' their sensors.
        UpdateControlsVisiblity()
        UpdateChartSelections()
    End Sub

    ''' <summary>
    ''' Für alle verfügbaren Darstellungen Grafiken, Buttons etc. anlegen
    ''' </summary>
    Private Sub CreateChartControls()
        ' Alle Controls aus TLP löschen:
        tlp.Controls.Clear()
        ' Each visible chart adds its own row style, so the designer's single row style must go
        ' along with the controls.
        tlp.RowStyles.Clear()

        '++ Darstellungselemente anlegen
        _ChartDict = New Dictionary(Of MultiChartControl.ChartType, LabeledChart2)

        ' One chart is created per enum value, including unselected kinds. It only enters tlp once
        ' its kind has a selection.
        Dim l_values() As MultiChartControl.ChartType = CType([Enum].GetValues(GetType(MultiChartControl.ChartType)), MultiChartControl.ChartType())
        
        For Each t As MultiChartControl.ChartType In l_values
            ' Chart anlegen:
            Dim l_graph As New LabeledChart2(t, t)
            ' This is only the starting title. UpdateChartTitles later adds the sensor name.
            l_graph.lblTitle.Text = TToString(t)
            l_graph.Dock = DockStyle.Fill
            _ChartDict.Add(t, l_graph)
        Next
    End Sub

    ''' <summary>
    ''' Abhängig von der Auswahl wird die Sichtbarkeit der Grafen geändert.
    ''' 
    ''' Gleichzeitig wird die Reihenfolge so angpasst, dass die Reihenfolge stimmt.
    ''' </summary>
    Private Sub UpdateControlsVisiblity()
        ' Checken ob es die Selektion überhaupt gibt. Falls nein wird einfach weiter gemacht, da alle Controls schon 
        ' dargestellt werden. In umgekehrten Fall muss zuerst wieder einiges neu angelegt werden
        Dim l_typOld As New List(Of MultiChartControl.ChartType)
        For i As Integer = 0 To _ChartDict.Count - 1
            ' CType(i, ChartType) expects the enum values to run from 0 to Count - 1 without gaps,
            ' matching the keys that Enum.GetValues put into _ChartDict. Any other value raises
            ' KeyNotFoundException here and in the loops below.
            Dim l_curr_chart_typ As MultiChartControl.ChartType = CType(i, MultiChartControl.ChartType)
            If tlp.Controls.Contains(_ChartDict(l_curr_chart_typ)) Then
                l_typOld.Add(l_curr_chart_typ)
            End If
        Next i

        ' Checken ob es zwischen den neuen und den alten Typen Unterschiede gibt.
        ' Falls ja muss das gesamte Layout neu angeordnet werden.
        ' Im umgekehrten Fall reicht es, die Titel zu ändern

        Dim l_needNewLayout As Boolean = False
        For Each keyVal As KeyValuePair(Of MultiChartControl.ChartType, List(Of MultiChartControl.SingleSelection)) In _Selection
            If keyVal.Value.Count > 0 Then
                If l_typOld.Contains(keyVal.Key) Then
                    ' Falls der Count > 0 ist und beim alten Dict der Key drinnen sit
                    ' passt es schon => weiter
                Else
                    l_needNewLayout = True
                    Exit For
                End If
            Else
                If l_typOld.Contains(keyVal.Key) Then
                    l_needNewLayout = True
                    Exit For
                Else
                    ' Falls der Count = 0 und der Key nicht im alten Dictionary drinnen ist
                    ' auch kein neues layout => weiter
                End If
            End If
        Next
        For Each l_typ As MultiChartControl.ChartType In l_typOld
            If Not _Selection.ContainsKey(l_typ) Then l_needNewLayout = True
        Next

        ' Rebuilding in enum order keeps the charts in a fixed top-to-bottom order. Every row gets
        ' 100 percent, so the visible charts share the height equally.
        If l_needNewLayout Then
            ' Alle Controls aus TLP löschen:
            tlp.Controls.Clear()
            tlp.RowStyles.Clear()

            '++ Darstellungselemente anlegen und neu anordnen
            For i As Integer = 0 To _ChartDict.Count - 1
                Dim l_curr_chart_typ As MultiChartControl.ChartType = CType(i, MultiChartControl.ChartType)
                If _Selection.ContainsKey(l_curr_chart_typ) AndAlso _Selection.Item(l_curr_chart_typ).Count > 0 Then
                    tlp.Controls.Add(_ChartDict(l_curr_chart_typ))
                    tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0))
                End If
            Next i
        End If
        
        UpdateChartTitles()

    End Sub

    Private Sub UpdateChartTitles()
        ' Schauen, ob die Titel der Charts entsprechen:
        ' Bei genau einer Selektion muss der Sensorwert mit ausgegeben werden
        ' Ansonsten wird nur die Enum-Bezeichnung verwendet
        For i As Integer = 0 To _ChartDict.Count - 1
            Dim l_curr_chart_typ As MultiChartControl.ChartType = CType(i, MultiChartControl.ChartType)
            ' Titles with a sensor name are built only for kinds that are shown. A chart with
            ' several sensors keeps only the kind text.
            If _Selection.ContainsKey(l_curr_chart_typ) AndAlso _Selection.Item(l_curr_chart_typ).Count > 0 Then
                Dim curTitle As String = TToString(l_curr_chart_typ)
                ' Genau ein Item => Detailbeschriftung für einen der Sensoren
                If _Selection.Item(l_curr_chart_typ).Count = 1 Then
                    Dim tmpSel As MultiChartControl.SingleSelection = _Selection.Item(l_curr_chart_typ).Item(0)
                    Dim l_probeDescription As String = ""
                    ' ProbeIdx 0 to 8 are ordinary sensors and 9 to 12 are relays 1 to 4. For
                    ' example, ProbeIdx 10 gives "Relay 2" and reads Relais(1). Above 12 the
                    ' description stays empty, so the title is only the kind.
                    If tmpSel.ProbeIdx <= 8 Then
                        ' Ganz normaler Sensor
                        l_probeDescription = Var.StrMyUnitDB(tmpSel.DeviceIdx).MyData.Probe(tmpSel.ProbeIdx).Description
                    ElseIf tmpSel.ProbeIdx >= 9 And tmpSel.ProbeIdx <= 12 Then
                        ' Ein Relay:
                        l_probeDescription = String.Format("Relay {0}", tmpSel.ProbeIdx - 8)
                        ' Without a Relais array or a long enough one, the title keeps the generic
                        ' "Relay n" text.
                        If Var.StrMyUnitDB(tmpSel.DeviceIdx).MyData.Relais IsNot Nothing AndAlso _
                           Var.StrMyUnitDB(tmpSel.DeviceIdx).MyData.Relais.Length > tmpSel.ProbeIdx - 9 Then
                            l_probeDescription = Var.StrMyUnitDB(tmpSel.DeviceIdx).MyData.Relais(tmpSel.ProbeIdx - 9).Name
                        End If
                    End If
                    ' An empty description adds no " / " suffix.
                    If Not String.IsNullOrEmpty(l_probeDescription) Then
                        curTitle = curTitle + String.Format(" / {0}", l_probeDescription)
                    End If
                End If
                ' Titel setzen:
                If _ChartDict(l_curr_chart_typ).lblTitle.Text <> curTitle Then
                    _ChartDict(l_curr_chart_typ).lblTitle.Text = curTitle
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Umwandeln des Eigenschaftstypes auf einen entsprechenden Text
    ''' </summary>
    Private Shared Function TToString(ByVal typ As MultiChartControl.ChartType) As String
        Select Case typ
            Case MultiChartControl.ChartType.Humi
                ' Format(5, "000000") builds the six-digit key "000005" for the language file.
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(5, "000000"))
            Case MultiChartControl.ChartType.Temp
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(6, "000000"))
            Case MultiChartControl.ChartType.DewPoint
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(16, "000000"))
            Case MultiChartControl.ChartType.Pressure
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(15, "000000"))
            Case MultiChartControl.ChartType.Calc
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(4, "000000"))
            Case MultiChartControl.ChartType.Dig1
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(8, "000000"))
            Case MultiChartControl.ChartType.Dig2
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(9, "000000"))
            Case MultiChartControl.ChartType.Relais
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(10, "000000"))
            Case MultiChartControl.ChartType.Formula
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(12, "000000"))
            Case MultiChartControl.ChartType.Analog
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(7, "000000"))
            Case Else
                ' Kinds without a text here get Nothing, so their label stays empty.
                Return Nothing
        End Select
    End Function ' TToString

    ''' <summary>
    ''' Die angezeigten Kurven anhand der ausgewählten Sensoren anpassen
    ''' </summary>
    Private Sub UpdateChartSelections()
        ' Die einzelnen untereinander angelegten Charts durchgehen und die zugehörigen Sensoren hinzufügen
        For Each l_curr_chart_typ As MultiChartControl.ChartType In _Selection.Keys
            ' ContainsKey covers a selection that arrives before Load has created the charts.
            If _Selection.Item(l_curr_chart_typ).Count > 0 AndAlso _ChartDict.ContainsKey(l_curr_chart_typ) Then
                Dim l_chart As LabeledChart2 = _ChartDict(l_curr_chart_typ)
                l_chart.UpdateSelection(_Selection.Item(l_curr_chart_typ))
            End If
        Next
    End Sub

    Public Sub UpdateData()
        For Each l_curr_chart_typ As MultiChartControl.ChartType In _Selection.Keys
            If _Selection.Item(l_curr_chart_typ).Count > 0 AndAlso _ChartDict.ContainsKey(l_curr_chart_typ) Then
                Dim l_chart As LabeledChart2 = _ChartDict(l_curr_chart_typ)
                l_chart.UpdateData()
            End If
        Next
    End Sub

    Public Sub ZoomInit()
        ' Hidden charts get the command as well, so they are already in step when a later
        ' selection shows them.
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.ZoomInit()
        Next
    End Sub

    Public Sub ClearData()
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.ClearData()
        Next
    End Sub

    Public Sub ShowAlarmZones()
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.ShowAlarmZones()
        Next
    End Sub

    Public Sub HideAlarmZones()
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.HideAlarmZones()
        Next
    End Sub

    Public Sub ShowRollers()
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.ShowRoller()
        Next
    End Sub

    Public Sub HideRollers()
        For Each l_chart As LabeledChart2 In _ChartDict.Values
            l_chart.HideRoller()
        Next
    End Sub

End Class
