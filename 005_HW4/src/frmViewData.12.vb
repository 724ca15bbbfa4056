' Menu, dialog and keyboard handlers of a form that shows recorded data as list-view tables,
' header text boxes and a chart. Popup handlers enable or disable menu items based on how many tab
' pages exist and which tab is selected, and the zoom and range items pass straight through to the
' chart. AddCalc reads each table's header text for section markers and rewrites that header and
' the table columns. It fills a sixth sub-item per row through DoCalc and ConvertToEnglish, then
' clears the chart and redraws every table. Window geometry is read from IniFile settings on Load
' and written back on FormClosing, and Ctrl+A / Ctrl+C act on the list view of the selected tab.
#Region "Imports"

Imports C1.Win.C1Chart
Imports RoChart
Imports HW4.Command

#End Region

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Hands ExtractData the widest bounds DateTime can hold, Date.MinValue to Date.MaxValue, so no
    ''' time limit is applied.
    ''' </summary>
    Private Sub mnuCombine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCombine.Click
        Try
            Dim sMin As DateTime = Date.MinValue
            Dim sMax As DateTime = Date.MaxValue
            ExtractData(sMin, sMax)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Axis limits are stored as OLE Automation dates (doubles), so they are converted with
    ''' FromOADate; for example, a fractional part of .5 becomes 12:00. The visible X range then
    ''' becomes the bounds passed to ExtractData.
    ''' </summary>
    Private Sub mnuReduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReduce.Click
        Try
            Dim sMin As DateTime = DateTime.FromOADate(Me.Chart1.ChartArea.AxisX.Min)
            Dim sMax As DateTime = DateTime.FromOADate(Me.Chart1.ChartArea.AxisX.Max)
            ExtractData(sMin, sMax)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The options dialog opens modally on TabPage4. Once it returns, the chart settings,
    ''' background and header visibility are applied again from IniFile.StrViewData, whatever button
    ''' closed it.
    ''' </summary>
    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        Try
            Dim frm As New frmExtraMain
            frm.TabControl1.SelectedTab = frm.TabPage4
            frm.ShowDialog()

            Me.Chart1.UpdateChartSettings(IniFile.StrViewData.ChartData)
            ' With the background image on, the chart area and plot area are made transparent so
            ' the image shows through; otherwise the image is removed and the configured solid
            ' colours are used.
            If (IniFile.StrViewData.ShowBackgroundImage = True) Then
                Me.Chart1.BackgroundImage = System.Drawing.Image.FromFile(Var.AppDirectory & "/picture/Wlogo1.bmp")
                Me.Chart1.ChartArea.Style.BackColor = System.Drawing.Color.Transparent
                Me.Chart1.ChartArea.PlotArea.BackColor = Color.Transparent
            Else
                Me.Chart1.BackgroundImage = Nothing
                Me.Chart1.BackColor = IniFile.StrViewData.ChartData.ChartBackgroundColor
                Me.Chart1.ChartArea.Style.BackColor = IniFile.StrViewData.ChartData.ChartBackgroundColor
                Me.Chart1.ChartArea.PlotArea.BackColor = IniFile.StrViewData.ChartData.PlotAreaBackgroundColor
            End If

            ' txtDataHeader can be Nothing, so the loop is guarded; every header box gets the same
            ' ShowHeader flag.
            If (txtDataHeader IsNot Nothing) Then
                For i As Integer = 0 To txtDataHeader.Length - 1
                    txtDataHeader(i).Visible = IniFile.StrViewData.ShowHeader
                Next i
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#Region "Popup Menu"

    ''' <summary>
    ''' TabPages must hold more than one entry before combining is offered.
    ''' </summary>
    Private Sub mnuData_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuData.Popup
        Try
            ' Combinieren nur möglich wenn Daten-Tables vorhanden sind
            If (TabPages.Length > 1) Then
                mnuCombine.Enabled = True
            Else
                mnuCombine.Enabled = False
            End If
            ' Reduzieren nur, wenn Chart angewählt
            If (Me.TabControl1.SelectedIndex = 0) Then mnuReduce.Enabled = True Else mnuReduce.Enabled = False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuExtras_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExtras.Popup
        Try
            ' Synchronisieren nur möglich wenn Daten-Tables vorhanden sind
            If (TabPages.Length > 1) Then mnuSynch.Enabled = True Else mnuSynch.Enabled = False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Menu View"
    ''' <summary>
    ''' Resets the chart to its initial zoom; the two handlers below step back and forth through the
    ''' chart's stored view history.
    ''' </summary>
    Private Sub mnuDefaultView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDefaultView.Click
        Me.Chart1.ZoomInit()
    End Sub

    Private Sub mnuPreviousView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviousView.Click
        Me.Chart1.ZoomBack()
    End Sub

    Private Sub mnuNextView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNextView.Click
        Me.Chart1.ZoomNext()
    End Sub
#End Region


#Region "Menu Range"

    ''' <summary>
    ''' Shifts the visible chart window one range to the right; mnuPreviousRange_Click shifts it
    ''' left.
    ''' </summary>
    Private Sub mnuNextRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNextRange.Click
        Me.Chart1.ScrollArea(RoChart.RoChart.eScrollDirection.RIGHT)
    End Sub
    Private Sub mnuPreviousRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreviousRange.Click
        Me.Chart1.ScrollArea(RoChart.RoChart.eScrollDirection.LEFT)
    End Sub

#End Region


    ''' <summary>
    ''' Every view item is switched off first, so only the chart tab can turn any of them back on.
    ''' Range scrolling in both directions depends on PreviousViewCount, so it is offered only after
    ''' at least one earlier view exists. NextView depends on NextViewCount.
    ''' </summary>
    Private Sub mnuView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView.Popup

        Me.mnuDefaultView.Enabled = False
        Me.mnuPreviousView.Enabled = False
        Me.mnuNextView.Enabled = False
        Me.mnuShowRange.Enabled = False
        Me.mnuPreviousRange.Enabled = False
        Me.mnuNextRange.Enabled = False

        If Me.TabControl1.SelectedTab Is Me.tpChart Then

            mnuDefaultView.Enabled = True
            mnuShowRange.Enabled = True

            If (Me.Chart1.PreviousViewCount > 0) Then
                mnuPreviousView.Enabled = True
                mnuPreviousRange.Enabled = True
                mnuNextRange.Enabled = True
            End If

            If (Me.Chart1.NextViewCount > 0) Then
                mnuNextView.Enabled = True
            End If

        End If
    End Sub
#End Region


#Region "Signatur"
    ''' <summary>
    ''' Opens the signature dialog for CurrentFileName and stops unless it reports a validated user.
    ''' </summary>
    Private Sub mnuSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignature.Click
        Try

            Dim frmSig As New frmElelctronicSig(CurrentFileName)
            frmSig.ShowDialog()

            If (frmSig.userValidated = False) Then Exit Sub

            ' The first signature creates the read-only, monospaced text box and its tab, tagged
            ' "SIG-TAB". Later signatures are appended to that same box, so SignatureTab and
            ' SignatureText must be created together and stay paired.
            If (SignatureTab Is Nothing) Then
                SignatureText = New TextBox
                SignatureText.Multiline = True
                SignatureText.Dock = DockStyle.Fill
                SignatureText.ReadOnly = True
                SignatureText.BackColor = Color.White
                SignatureText.ScrollBars = ScrollBars.Vertical
                SignatureText.Font = New System.Drawing.Font("Courier New", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

                ' The tab caption comes from the language file, key "000602" of section
                ' "[form.frmViewData]".
                SignatureTab = New TabPage(Var.INI.ReadLanguageFile("[form.frmViewData]", "000602"))
                SignatureTab.Tag = "SIG-TAB"

                ' Signatur-Tab hinzufügen
                SignatureTab.Controls.Add(SignatureText)
                Me.TabControl1.Controls.Add(SignatureTab)
                SignatureText.Text = frmSig.SignatureString
            Else
                SignatureText.Text &= frmSig.SignatureString
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region
    Private Sub mnuFile_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile.Popup
        Try
            ' License ID 24 disables signing no matter what rights the user has; otherwise the
            ' DownloadData right decides.
            If IniFile.StrLiscense.ByLiscenseID = 24 Then   ' Spezial-Version
                Me.mnuSignature.Enabled = False
            Else
                Me.mnuSignature.Enabled = Var.meRight(Var.eUserRights.DownloadData)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuAddCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddCalc.Click
        Dim frm As New frmCalcSelect
        Dim ret As DialogResult

        Try
            ' AddCalc runs only on OK, with the calculation kind and pressure chosen in the
            ' dialog.
            ret = frm.ShowDialog()
            If (ret = DialogResult.OK) Then
                AddCalc(frm.SelectedCalc, frm.Pressure)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#Region "Calculations"

    ''' <summary>
    ''' Optional pressure defaults to 1013.25. Each header and table is updated, and the method
    ''' returns early if a table lacks the needed sections.
    ''' </summary>
    Private Sub AddCalc(ByVal calcType As eCalculations, Optional ByVal pressureValue As Single = 1013.25)

        Dim hasFarenheit As Boolean

        Dim hasHumidity As Boolean
        Dim hasTemperature As Boolean
        Dim hasPressure As Boolean
        Dim humidityValue As Single
        Dim temperatureValue As Single
        Dim calculatedValue As Single

        Try
            ' The display name and unit string are worked out once and reused for every table's
            ' header and column.
            Dim calcName As String = OnlineRecording.GetCalcString(calcType)
            Dim calcUnit As String = GetCalcUnit(calcType)

            ' Converts the entered pressure to the scale of the 1013.25 default: unit 1 gives
            ' 29.92 × 33.8638 ≈ 1013.2, and unit 2 gives 14.696 / 0.0145037 ≈ 1013.3.
            If IniFile.StrHW4Set.bUnitPressure = 1 Then pressureValue *= 33.8638       ' 33.8638; Medium hg
            If IniFile.StrHW4Set.bUnitPressure = 2 Then pressureValue /= 0.0145037     ' 0.0145037; psi

            ' txtDataHeader, lwDataTables and lwVirtualTables are indexed in parallel here, so
            ' they must all have at least as many entries as lwDataTables.
            For test As Integer = 0 To Me.lwDataTables.Length - 1

                ' Flags are reset per table, so each header is judged on its own markers.
                hasHumidity = False
                hasTemperature = False
                hasFarenheit = False
                hasPressure = False

                ' "[#1]" marks one input section and "[#2]" the other. On a "[#2]" hit, the next
                ' line is read, and an "F" in it switches the temperature handling to Fahrenheit.
                ' "[#3]" shows that a third section already exists.
                For i As Integer = 0 To Me.txtDataHeader(test).Lines.Length - 1
                    Dim line As String = Me.txtDataHeader(test).Lines(i)
                    If (line.Contains("[#1]")) Then hasHumidity = True
                    If (line.Contains("[#2]")) Then
                        hasTemperature = True
                        line = Me.txtDataHeader(test).Lines(i + 1)
                        If line.Contains("F") Then hasFarenheit = True
                    End If
                    If (line.Contains("[#3]")) Then hasPressure = True
                Next

                ' If either input section is missing, the whole method returns. Later tables stay
                ' unchanged and the chart is not redrawn.
                If hasHumidity = False Or hasTemperature = False Then Exit Sub

                ' With "[#3]" present, the line after it is overwritten with "name = unit". The
                ' last tab field of the line after "[#H]" is replaced: "A\tB\tOld" becomes
                ' "A\tB\tNew". Repeated calculations therefore replace each other instead of
                ' adding columns.
                If hasPressure = True Then

                    Dim sArr() As String = Me.txtDataHeader(test).Lines
                    For i As Integer = 0 To sArr.Length - 1
                        Dim line As String = sArr(i)
                        If (line.Contains("[#3]")) Then
                            sArr(i + 1) = calcName & " = " & calcUnit
                        End If
                        If (line.Contains("[#H]")) Then
                            sArr(i + 1) = sArr(i + 1).Substring(0, sArr(i + 1).LastIndexOf(vbTab)) & vbTab & calcName
                        End If
                    Next
                    ' TextBox.Lines returns a new array, so the edits in sArr reach the text box
                    ' only when the array is assigned back.
                    Me.txtDataHeader(test).Lines = sArr
                Else
                    ' Without "[#3]", a new block is inserted just before "[#H]": the marker,
                    ' "name = unit", two placeholder alarm lines and a blank line. The "[#H]" line
                    ' is then copied, and the line after it gets a tab plus the name. i is
                    ' advanced to skip that copied line. The next call finds "[#3]" and takes the
                    ' branch above.
                    Dim newHeader As New System.Text.StringBuilder

                    For i As Integer = 0 To Me.txtDataHeader(test).Lines.Length - 1
                        Dim line As String = Me.txtDataHeader(test).Lines(i)
                        If (line.Contains("[#H]")) Then
                            newHeader.Append("[#3]" & vbNewLine)
                            newHeader.Append(calcName & " = " & calcUnit & vbNewLine)
                            newHeader.Append("Lo Alarm = -.-" & vbNewLine)       ' Alarm
                            newHeader.Append("Hi Alarm = -.-" & vbNewLine)       ' Alarm
                            newHeader.Append(vbNewLine)
                            newHeader.Append(line & vbNewLine)
                            newHeader.Append(Me.txtDataHeader(test).Lines(i + 1) & vbTab & calcName & vbNewLine)
                            i = i + 1
                        Else
                            newHeader.Append(line & vbNewLine)
                        End If

                    Next

                    Me.txtDataHeader(test).Text = newHeader.ToString()
                End If

                ' Tables with only five columns gain a sixth (80 px, centred) in both the data and
                ' virtual list views. An existing sixth column is renamed to name plus unit, while
                ' a newly added column shows the name alone.
                If lwDataTables(test).Columns.Count < 6 Then
                    lwDataTables(test).Columns.Add(calcName, 80, System.Windows.Forms.HorizontalAlignment.Center)
                    lwVirtualTables(test).Columns.Add(calcName, 80, System.Windows.Forms.HorizontalAlignment.Center)
                Else
                    lwDataTables(test).Columns(5).Text = calcName & " " & calcUnit
                    lwVirtualTables(test).Columns(5).Text = calcName & " " & calcUnit
                End If

                ' BeginUpdate and EndUpdate sit in Try/Finally so the list view resumes painting
                ' even if a row throws.
                Me.lwDataTables(test).BeginUpdate()
                Try

                    For Each item As ListViewItem In lwDataTables(test).Items

                        ' A "--" in either input cell means no value, so slot 5 gets "--.--". It
                        ' is added or overwritten depending on the current sub-item count.
                        If item.SubItems(3).Text.Contains("--") Or item.SubItems(4).Text.Contains("--") Then
                            If item.SubItems.Count = 5 Then
                                item.SubItems.Add("--.--")
                            Else
                                item.SubItems(5).Text = "--.--"
                            End If
                            Continue For
                        End If

                        ' CSng parses with the current culture, so the cell text must match its
                        ' decimal separator.
                        humidityValue = CSng(item.SubItems(3).Text)
                        temperatureValue = CSng(item.SubItems(4).Text)

                        ' DoCalc works in Celsius: 77 °F gives (77 − 32) / 1.8 = 25 °C.
                        ' ConvertToEnglish converts the result back when hasFarenheit is set.
                        If hasFarenheit Then temperatureValue = (temperatureValue - 32) / 1.8       ' Farenheit to Celcius

                        calculatedValue = DoCalc(calcType, humidityValue, temperatureValue, pressureValue)

                        calculatedValue = ConvertToEnglish(calcType, calculatedValue, hasFarenheit)

                        ' Only rows with exactly five or six sub-items receive the value,
                        ' formatted to three decimals; rows with any other count are left as they
                        ' are.
                        If item.SubItems.Count = 5 Then
                            item.SubItems.Add(Format(calculatedValue, "0.000"))
                        ElseIf item.SubItems.Count = 6 Then
                            item.SubItems(5).Text = Format(calculatedValue, "0.000")
                        End If

                    Next item

                Finally
                    Me.lwDataTables(test).EndUpdate()
                End Try

            Next test

            ' The chart is cleared once and then every table is redrawn by ShowChart, so all
            ' curves reflect the new column.
            Me.Chart1.Clear()
            For i As Integer = 0 To Me.lwDataTables.Length - 1
                ShowChart(i)
            Next i

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' -----------------------------------------------------------------------------
    ''' ConvertToEnglish
    ''' 
    ''' <summary>
    ''' Wandelt Messgrössen in 'englische' Werte
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertToEnglish(ByVal calcType As eCalculations, ByVal value As Single, ByVal farenheit As Boolean) As Single
        ' Starts from the metric result and converts it only when the matching unit setting or the
        ' Fahrenheit flag asks for it. If anything throws, the input is returned unchanged.
        Try
            ConvertToEnglish = value
            Select Case calcType

                Case eCalculations.CALC_NONE

                ' Temperature-type results become Fahrenheit only for Fahrenheit data: 10 °C gives
                ' 10 × 1.8 + 32 = 50 °F.
                Case eCalculations.CALC_DEWPOINT_DP, eCalculations.CALC_WETBULB_Tw, eCalculations.CALC_FROSTPOINT_FP
                    If farenheit Then
                        ' Celcius to Farenheit
                        ConvertToEnglish = value * 1.8 + 32
                    End If
                Case eCalculations.CALC_ENTHALPY_H

                    ' A linear conversion with an offset: 50 gives 50 × 0.4299 + 7.68 = 29.175.
                    If IniFile.StrHW4Set.bUnitEnthalpie = 1 Then
                        ' kJ/kg to BTU/lb
                        ConvertToEnglish = (value * 0.4299 + 7.68)
                    End If

                Case eCalculations.CALC_SATURATION_PR_Ew, eCalculations.CALC_PARTIAL_PR_E

                    ' Pressure setting 1 divides by 33.8638, so 33.8638 gives 1. Setting 2
                    ' multiplies by 0.0145037; other settings leave the value as is.
                    If IniFile.StrHW4Set.bUnitPressure = 1 Then
                        ' Kilopascal to Medium hg
                        ConvertToEnglish = value / 33.8638       ' 33.8638
                    End If
                    If IniFile.StrHW4Set.bUnitPressure = 2 Then
                        ' Kilopascal to psi
                        ConvertToEnglish = value * 0.0145037
                    End If

                Case eCalculations.CALC_CONC_AT_SAT_Dvs, eCalculations.CALC_VAPOR_CONC_Dv

                    ' Setting 1 scales concentrations by 0.437, so 10 becomes 4.37.
                    If IniFile.StrHW4Set.bUnitConcentration = 1 Then
                        ' g/m³ to  gr/ft³
                        ConvertToEnglish = value * 0.437
                    End If

                Case eCalculations.CALC_MIXING_RATIO_R, eCalculations.CALC_SPEC_HUMI_Q

                    ' Setting 1 scales these ratios by 7, so 5 becomes 35.
                    If IniFile.StrHW4Set.bUnitAbsHumi = 1 Then
                        ' g/kg to  gr/lg
                        ConvertToEnglish = value * 7
                    End If

                Case Else
                    ConvertToEnglish = value
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ConvertToEnglish = value
        End Try
    End Function


    ''' -----------------------------------------------------------------------------
    ''' GetCalcUnit
    ''' 
    ''' <summary>
    ''' Liefert die verwendete Messgrösse als String
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetCalcUnit(ByVal calcType As eCalculations) As String

        ' Builds the unit label from "[form.Calc]" language keys. Each key is a base number plus
        ' the matching unit setting, formatted to six digits. For example, pressure setting 2
        ' gives 3 + 2 = 5, which is key "000005". Temperature kinds prefix the text of key
        ' "000034". Unknown kinds, or an error, give an empty string.
        Try
            Dim idx As Integer

            Select Case calcType
                Case eCalculations.CALC_NONE
                    GetCalcUnit = "-"

                Case eCalculations.CALC_DEWPOINT_DP, eCalculations.CALC_WETBULB_Tw, eCalculations.CALC_FROSTPOINT_FP
                    ' Temperature setting 1 gives 36 + 1 = 37, which is key "000037".
                    idx = 36 + IniFile.StrHW4Set.bUnitTemperature
                    GetCalcUnit = Var.INI.ReadLanguageFile("[form.Calc]", "000034") & Var.INI.ReadLanguageFile("[form.Calc]", Format(idx, "000000"))

                Case eCalculations.CALC_ENTHALPY_H
                    idx = 39 + IniFile.StrHW4Set.bUnitEnthalpie
                    GetCalcUnit = Var.INI.ReadLanguageFile("[form.Calc]", Format(idx, "000000"))

                Case eCalculations.CALC_SATURATION_PR_Ew, eCalculations.CALC_PARTIAL_PR_E       ' Drucke
                    idx = 3 + IniFile.StrHW4Set.bUnitPressure
                    GetCalcUnit = Var.INI.ReadLanguageFile("[form.Calc]", Format(idx, "000000"))

                Case eCalculations.CALC_CONC_AT_SAT_Dvs, eCalculations.CALC_VAPOR_CONC_Dv       ' Konzentrationen
                    idx = 41 + IniFile.StrHW4Set.bUnitConcentration
                    GetCalcUnit = Var.INI.ReadLanguageFile("[form.Calc]", Format(idx, "000000"))

                Case eCalculations.CALC_MIXING_RATIO_R, eCalculations.CALC_SPEC_HUMI_Q          ' Abs Humi
                    idx = 43 + IniFile.StrHW4Set.bUnitAbsHumi
                    GetCalcUnit = Var.INI.ReadLanguageFile("[form.Calc]", Format(idx, "000000"))

                Case Else
                    GetCalcUnit = ""
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            GetCalcUnit = ""
        End Try
    End Function

    ''' <summary>
    ''' Dispatches to the Calc routine for the chosen kind. Dew point and frost point take no
    ''' pressure, and the other kinds pass it through. CALC_NONE and any unlisted kind fall to Else
    ''' and return Single.NaN.
    ''' </summary>
    Public Shared Function DoCalc(ByVal calcType As eCalculations, ByVal Humi As Single, ByVal Temp As Single, Optional ByVal pressure As Single = 1013.25) As Single

        Select Case calcType
            Case eCalculations.CALC_DEWPOINT_DP
                DoCalc = Calc.DewPoint(Humi, Temp)

            Case eCalculations.CALC_FROSTPOINT_FP
                DoCalc = Calc.FrostPoint(Humi, Temp)

            Case eCalculations.CALC_WETBULB_Tw
                DoCalc = Calc.NASS(Humi, Temp, pressure)

            Case eCalculations.CALC_ENTHALPY_H
                DoCalc = Calc.Enthalpy(Humi, Temp, pressure)

            Case eCalculations.CALC_VAPOR_CONC_Dv
                DoCalc = Calc.Wassergehalt_dl(Humi, Temp, pressure)

            Case eCalculations.CALC_SPEC_HUMI_Q
                DoCalc = Calc.Wassergehalt_f(Humi, Temp, pressure)

            Case eCalculations.CALC_MIXING_RATIO_R
                DoCalc = Calc.Wassergehalt_ft(Humi, Temp, pressure)

            Case eCalculations.CALC_CONC_AT_SAT_Dvs
                DoCalc = Calc.Sätigungsdampfdichte(Humi, Temp, pressure)

            Case eCalculations.CALC_PARTIAL_PR_E
                DoCalc = Calc.Wasserdampfpartialdruck(Humi, Temp, pressure)

            Case eCalculations.CALC_SATURATION_PR_Ew
                DoCalc = Calc.Wasserdampfsättigungsdruck_E(Humi, Temp, pressure)

            Case Else
                ' Error
                DoCalc = Single.NaN
        End Select

    End Function


#End Region

    Private Sub frmViewData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stored geometry is used only when plausible: top and left above 0, and width and height
        ' above 100. A zero or unset value keeps the designer size and position.
        If IniFile.StrHW4Set.ChartFormTop > 0 Then Me.Top = IniFile.StrHW4Set.ChartFormTop
        If IniFile.StrHW4Set.ChartFormLeft > 0 Then Me.Left = IniFile.StrHW4Set.ChartFormLeft
        If IniFile.StrHW4Set.ChartFormWidth > 100 Then Me.Width = IniFile.StrHW4Set.ChartFormWidth
        If IniFile.StrHW4Set.ChartFormHeight > 100 Then Me.Height = IniFile.StrHW4Set.ChartFormHeight
        If IniFile.StrHW4Set.ChartFormMaximized Then Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmViewData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Bounds are saved only when not maximized. This keeps the last normal-window values
        ' instead of the maximized ones, so the next Load can restore a sensible size.
        IniFile.StrHW4Set.ChartFormMaximized = IIf(Me.WindowState = FormWindowState.Maximized, True, False)
        If Not IniFile.StrHW4Set.ChartFormMaximized Then
            IniFile.StrHW4Set.ChartFormTop = Me.Top
            IniFile.StrHW4Set.ChartFormLeft = Me.Left
            IniFile.StrHW4Set.ChartFormWidth = Me.Width
            IniFile.StrHW4Set.ChartFormHeight = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' Handles both mnuScaleX and MenuItem2. The dialog's date and time pickers are pre-filled with
    ''' the current axis limits.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuScaleX.Click, MenuItem2.Click

        Dim axisXDateMin As DateTime = Date.FromOADate(Me.Chart1.ChartArea.AxisX.Min)
        Dim axisXDateMax As DateTime = Date.FromOADate(Me.Chart1.ChartArea.AxisX.Max)
        Dim dtStart As DateTime
        Dim dtEnd As DateTime

        Dim frmDateScale As New frmScaleXAxis
        frmDateScale.DateMin.Value = axisXDateMin
        frmDateScale.TimeMin.Value = axisXDateMin
        frmDateScale.DateMax.Value = axisXDateMax
        frmDateScale.TimeMax.Value = axisXDateMax

        If frmDateScale.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' Each bound joins the date part of one picker with the time of day from the other.
        dtStart = frmDateScale.DateMin.Value.Date.Add(frmDateScale.TimeMin.Value.TimeOfDay)
        dtEnd = frmDateScale.DateMax.Value.Date.Add(frmDateScale.TimeMax.Value.TimeOfDay)

        ' An end before the start is replaced by start plus one day. A start at 08:00 with an end
        ' the previous evening therefore becomes 08:00 to 08:00 the following day.
        If dtEnd < dtStart Then dtEnd = dtStart.AddDays(1)

        ' The axis takes OLE Automation doubles, so the chosen bounds are converted back with
        ' ToOADate.
        Me.Chart1.ChartArea.AxisX.Min = dtStart.ToOADate()
        Me.Chart1.ChartArea.AxisX.Max = dtEnd.ToOADate()

    End Sub


    ''' -----------------------------------------------------------------------------
    ''' GenerateAlarmZones
    ''' 
    ''' <summary>
    ''' Alarmzonen aufbauen
    ''' </summary>
    ''' <param name="index">Kurveindex((0=Feuchte; 1=Temperatur, 2=Neue Kurve(Index>=2)) </param>
    ''' -----------------------------------------------------------------------------
    Private Sub GenerateAlarmZones(ByVal index As Integer) Handles Chart1.AlarmZoneShowClick

        ' Clicking the series that already shows zones turns them off. Any other click sets up
        ' zones for the clicked series, or clears them.
        If Me.Chart1.AlarmZoneSettings.AlarmZonesEnabled AndAlso Me.Chart1.AlarmZoneSettings.AlarmZonesSerieIndex = index Then
            ' Ausschalten wenn bereits angezeigt
            Me.Chart1.AlarmZoneSettings.AlarmZonesEnabled = False
            Me.Chart1.ClearAlarmZone()
        Else
            If index <= 2 Then
                With Me.Chart1.AlarmZoneSettings
                    .LowPrioColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
                    .MidPrioColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
                    .HighPrioColor = System.Drawing.Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)

                    ' Alerts and Status are indexed as (series, priority, side): priority 0 low, 1
                    ' mid, 2 high; side 0 lower limit, 1 upper limit.
                    .LowPrioLowZoneLimit = Alerts(index, 0, 0)
                    .LowPrioHighZoneLimit = Alerts(index, 0, 1)
                    .LowPrioLowZoneEnabled = Status(index, 0, 0)
                    .LowPrioHighZoneEnabled = Status(index, 0, 1)
                    .MidPrioLowZoneLimit = Alerts(index, 1, 0)
                    .MidPrioHighZoneLimit = Alerts(index, 1, 1)
                    .MidPrioLowZoneEnabled = Status(index, 1, 0)
                    .MidPrioHighZoneEnabled = Status(index, 1, 1)
                    .HighPrioLowZoneLimit = Alerts(index, 2, 0)
                    .HighPrioHighZoneLimit = Alerts(index, 2, 1)
                    .HighPrioLowZoneEnabled = Status(index, 2, 0)
                    .HighPrioHighZoneEnabled = Status(index, 2, 1)
                End With
                Me.Chart1.AlarmZoneSettings.AlarmZonesEnabled = True
                ' Series 0 draws its zones against the primary Y axis; every higher index uses Y2.
                Me.Chart1.AlarmZoneSettings.AlarmZonesOnY2Axis = (index > 0)
                Me.Chart1.AlarmZoneSettings.AlarmZonesSerieIndex = index
                Me.Chart1.ShowAlarmZone()

            Else
                ' Indices above 2 have no limit entries, so zones are switched off.
                Me.Chart1.AlarmZoneSettings.AlarmZonesEnabled = False
                Me.Chart1.ClearAlarmZone()

            End If
        End If
        ' The zoom is reset after every click, whether zones were shown or cleared.
        Me.Chart1.ZoomInit()

    End Sub


    Private Sub TabControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabControl1.KeyDown
        Try
            Dim tp As TabPage = Me.TabControl1.SelectedTab
            ' Acts only when the first control on the selected tab is a ListView; other tabs
            ' ignore the keys.
            If tp.Controls.Count > 0 Then
                If Not TypeOf (tp.Controls(0)) Is System.Windows.Forms.ListView Then Exit Sub
                Dim lv As ListView = tp.Controls(0)
                ' Select All
                If e.Control AndAlso Not e.Shift AndAlso Not e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.A Then
                    Me.Cursor = Cursors.WaitCursor
                    lv.BeginUpdate()
                    For i As Integer = 0 To lv.Items.Count - 1
                        lv.Items(i).Selected = True
                    Next
                    lv.EndUpdate()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Copy
                If e.Control AndAlso Not e.Shift AndAlso Not e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.C Then
                    Me.Cursor = Cursors.WaitCursor
                    ExportSelectedToClipboard(lv)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ExportSelectedToClipboard(ByVal lv As ListView)
        ' Passes True as the second argument to ExportListViewItemsToClipboard.
        ExportListViewItemsToClipboard(lv, True)
    End Sub

    ''' <summary>
    ''' Copies, as tab-separated text, only the rows whose time lies in the chart's visible X range.
    ''' Each table's header line is written once, just before its first matching row.
    ''' </summary>
    Private Sub ExportVisibleToClipboard()
        Try
            Dim sMin As DateTime = DateTime.FromOADate(Me.Chart1.ChartArea.AxisX.Min)
            Dim sMax As DateTime = DateTime.FromOADate(Me.Chart1.ChartArea.AxisX.Max)
            Dim CoInd As List(Of String) = New List(Of String)
            Dim sb As Text.StringBuilder
            For j As Integer = 0 To Me.lwDataTables.Length - 1

                sb = New Text.StringBuilder()
                For i As Integer = 0 To Me.lwDataTables(j).Columns.Count - 1
                    'append column header
                    sb.Append(Me.lwDataTables(j).Columns(i).Text & vbTab)
                Next
                ' Header lines are built first, one per table, and indexed in CoInd by table
                ' number.
                CoInd.Add(sb.ToString().TrimEnd())

            Next
            Dim x As Boolean
            Dim verdatum As DateTime
            sb = New Text.StringBuilder
            For i As Integer = 0 To Me.lwDataTables.Length - 1
                x = False
                For j As Integer = 0 To Me.lwDataTables(i).Items.Count - 1
                    ' The row's time comes from joining sub-items 1 and 2 with a space and
                    ' converting the string implicitly, so that text must parse as a date in the
                    ' current culture.
                    verdatum = lwDataTables(i).Items(j).SubItems(1).Text & " " & lwDataTables(i).Items(j).SubItems(2).Text
                    If verdatum >= sMin And verdatum <= sMax Then
                        If Not x Then
                            sb.AppendLine(CoInd(i))
                            x = True
                        End If
                        Dim row As Text.StringBuilder = New Text.StringBuilder
                        For z As Integer = 0 To lwDataTables(i).Columns.Count - 1
                            row.Append(lwDataTables(i).Items(j).SubItems(z).Text & vbTab)
                        Next
                        sb.AppendLine(row.ToString.TrimEnd())
                    Else
                        ' Stopping at the first row past sMax assumes rows are in ascending time
                        ' order; with that order, the rest of the table is skipped.
                        If verdatum > sMax Then
                            Exit For
                        End If
                    End If
                Next
            Next
            ' The combined text is trimmed and placed on the clipboard as plain text.
            Clipboard.SetData(System.Windows.Forms.DataFormats.Text, sb.ToString.Trim)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub
End Class
