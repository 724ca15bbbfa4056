' Supports the CRP device settings form: it gates writes behind the device password, changes the
' device address, shows write progress, clamps what is typed into bound text boxes, and swaps
' dependent controls when selections change. Password state lives in the _PasswordEntered wait
' handle, so once the right password is given, later CheckWriteProtection calls pass without
' asking again. Most text handlers follow one pattern: parse the text, clamp it, and when the text
' has to change, rewrite it and call WriteValue on the box's single binding so the data source
' gets the corrected value. The pressure limits come from GetSensorRange, which depends on the
' sensor type in _DeviceMFG. CheckMakeProtokoll builds a report file, then shows it, deletes it,
' or both, according to INI flags.
Imports System.IO
Imports System.Threading
Imports IxlaVia
Imports IxlaVia.AsciiProtocol
Imports IxlaVia.CRP
Imports IxlaVia.CRP.DeviceProperties
Imports IxlaVia.CRP.DeviceMFG

Partial Public Class frmCRP
    Inherits MyBaseForm

    ''' <summary>
    ''' Returns True when writing may go ahead: the device has no protection, or the password was
    ''' already confirmed in this session. Otherwise it prompts for the password; a blank answer
    ''' (for example after cancelling) or any exception returns False.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If _DeviceProps.Protection = False Then Return True
            ' TimeSpan.Zero makes this only test whether the handle is signalled, without
            ' blocking. A set handle means an earlier call already accepted the password.
            If _PasswordEntered.WaitOne(TimeSpan.Zero) = True Then Return True
            Dim Password As String = ProtectionInputBox.InputBox(LNG(1100, "Passwort eingeben"), LNG(1102, "Geräte Schreibschutz"), 8, False).Trim
            ' The input is trimmed first, so an answer of only spaces counts as empty and is
            ' refused without a status message.
            If String.IsNullOrEmpty(Password) Then Return False
            If Password = _DeviceProps.Password Then
                ' Signalling the handle is what lets every later call skip the prompt, until some
                ' other code resets the handle.
                _PasswordEntered.Set()
                tslblStatus.Text = ""
                Return True
            Else
                tslblStatus.Text = LNG(1101, "Passwort falsch")
                Return False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the device answers eCODE.SUCCESS to writing the new address. The
    ''' target device is identified by the serial number in _DeviceMeasure, so that value must be
    ''' loaded before calling. Any other code or an exception returns False; exceptions are logged.
    ''' </summary>
    Private Function ChangeDeviceAddress(newAddr As Integer) As Boolean
        Try
            If _Device.WriteAddress(_DeviceMeasure.Serialnumber, newAddr) = eCODE.SUCCESS Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Progress callback for a data write. Index 0 starts the bar with maxIndex as its maximum.
    ''' Indices 1 to maxIndex update the bar and the percent text. Any index above maxIndex hides
    ''' the bar.
    ''' </summary>
    Private Sub OnDeviceWriteDataProgress(ByVal writeIndex As Integer, ByVal maxIndex As Integer)
        Try
            If writeIndex = 0 Then
                pbStatus.Value = 0
                pbStatus.Maximum = maxIndex
                pbStatus.Visible = True
            ElseIf writeIndex <= maxIndex Then
                ' The percent is rounded to a whole number by the "0" format. For example,
                ' writeIndex 3 of maxIndex 12 gives 3/12*100 = 25, shown as "25%".
                tslblStatus.Text = String.Format("{0} {1:0}%", LNG(17, "schreiben"), CDbl(writeIndex) / CDbl(maxIndex) * 100.0)
                pbStatus.Value = writeIndex
            Else
                pbStatus.Visible = False
            End If

            ' Refresh and DoEvents let the status strip repaint and let pending window messages
            ' run between progress calls.
            ssMain.Refresh()
            Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a two-element array {negative limit, positive limit} in Pa for the fitted pressure
    ''' sensor. For example, LDR_250Pa gives {-250, 250}. A sensor type not listed leaves both
    ''' elements at 0.
    ''' </summary>
    Private Function GetSensorRange() As Integer()
        Dim result(1) As Integer
        Select Case _DeviceMFG.PressSensorTyp
            Case DeviceMFG.CRPPressureSensorType.LDR_10Pa
                result(0) = -10 : result(1) = 10
            Case DeviceMFG.CRPPressureSensorType.LDR_25Pa
                result(0) = -25 : result(1) = 25
            Case DeviceMFG.CRPPressureSensorType.LDR_50Pa
                result(0) = -50 : result(1) = 50
            Case DeviceMFG.CRPPressureSensorType.LDR_100Pa
                result(0) = -100 : result(1) = 100
            Case DeviceMFG.CRPPressureSensorType.LDR_250Pa
                result(0) = -250 : result(1) = 250
            Case DeviceMFG.CRPPressureSensorType.LDR_500Pa
                result(0) = -500 : result(1) = 500
            Case DeviceMFG.CRPPressureSensorType.HCLA_50Pa
                result(0) = -50 : result(1) = 50
            Case DeviceMFG.CRPPressureSensorType.HCLA_100Pa
                result(0) = -100 : result(1) = 100
            Case DeviceMFG.CRPPressureSensorType.HCLA_250Pa
                result(0) = -250 : result(1) = 250
        End Select
        Return result
    End Function

    Private Function GetSensorRangeString() As String
        Dim temp() As Integer = GetSensorRange()
        ' The +0;-0;0 sections put a sign on non-zero values. LDR_25Pa gives "-25 .. +25Pa", and
        ' an unlisted sensor gives "0 .. 0Pa".
        Return String.Format("{0:+0;-0;0} .. {1:+0;-0;0}Pa", temp(0), temp(1))
    End Function

    ''' <summary>
    ''' Keeps the repeat value between 1 and 3650. Text that is not a number becomes 1, "0" becomes
    ''' "1", "5000" becomes "3650", and "007" becomes "7". An empty box is left alone, so the user
    ''' can clear it and type again. This handler rewrites the text only and does not call
    ''' WriteValue.
    ''' </summary>
    Private Sub OnValveZeroRepeatTextChanged(sender As Object, e As System.EventArgs)
        If String.IsNullOrEmpty(tbValveZeroRepeat.Text) = False Then
            Dim Value As Integer = 0
            If Integer.TryParse(tbValveZeroRepeat.Text, Value) = False Then Value = 1
            Value = Math.Max(Value, 1)
            Value = Math.Min(Value, 3650)
            ' Setting Text raises this handler again. On that second pass the text already matches
            ' the clamped value, so nothing changes and the handler does not loop.
            If Value.ToString <> tbValveZeroRepeat.Text Then tbValveZeroRepeat.Text = Value.ToString
        End If
    End Sub

    Private Sub OnDiffPressFilterTextChanged(sender As Object, e As System.EventArgs)
        ' The box is corrected only while it has exactly one binding, because WriteValue below
        ' goes through DataBindings.Item(0).
        If tbDiffPressFilter.DataBindings.Count = 1 Then
            If String.IsNullOrEmpty(tbDiffPressFilter.Text) = False Then
                Dim Value As Integer = 0
                ' Text that is not a number becomes 1, not the lower limit 0. Values are then held
                ' between 0 and 10, so "15" becomes "10".
                If Integer.TryParse(tbDiffPressFilter.Text, Value) = False Then Value = 1
                Value = Math.Max(Value, 0)
                Value = Math.Min(Value, 10)
                If Value.ToString <> tbDiffPressFilter.Text Then
                    tbDiffPressFilter.Text = Value.ToString
                    tbDiffPressFilter.DataBindings.Item(0).WriteValue()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the analog input range boxes; the range is 0..3300. Text that is no number
    ''' becomes 0, a larger number 3300, e.g. "5000" and "40000" both become 3300.
    ''' </summary>
    Private Sub OnAnalogInRangeTextChanged(sender As Object, e As System.EventArgs)
        ' Using Long for parsing lets long digit strings still parse and then be clamped.
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Long = 0
                    If Long.TryParse(tb.Text, Value) = False Then Value = 0
                    Value = Math.Max(Value, 0)
                    Value = Math.Min(Value, 3300)
                    If Value.ToString <> tb.Text Then
                        tb.Text = Value.ToString
                        ' WriteValue pushes the corrected text to the data source at once, instead
                        ' of waiting for the binding's normal update.
                        tb.DataBindings.Item(0).WriteValue()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the bound property's current value by reflection from the BindingSource's Current
    ''' object, using the binding member name. It clamps only when the typed number differs from
    ''' that value. Text that does not parse as Single is left as typed.
    ''' </summary>
    Private Sub OnDiffPressFixValueChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Single = 0.0
                    If Single.TryParse(tb.Text, Value) = True Then
                        Dim bind As Binding = tb.DataBindings.Item(0)
                        Dim bs As BindingSource = DirectCast(bind.DataSource, BindingSource)
                        Dim obj As Object = bs.Current
                        Dim propertyName As String = bind.BindingMemberInfo.BindingMember
                        Dim CurrentValue As Single = obj.GetType.GetProperty(propertyName).GetValue(obj, Nothing)
                        If CurrentValue <> Value Then
                            ' The allowed range is the sensor's upper limit plus 20 percent,
                            ' mirrored to the negative side. For example, LDR_100Pa gives -120 to
                            ' +120, so typing 150 becomes 120. An unlisted sensor gives 0 to 0, so
                            ' any differing entry becomes 0.
                            Dim Max As Double = GetSensorRange()(1) * 1.2
                            Dim Min As Double = Max * -1.0
                            Value = Math.Max(Value, Min)
                            Value = Math.Min(Value, Max)
                            tb.Text = Value.ToString
                            tb.DataBindings.Item(0).WriteValue()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as OnDiffPressFixValueChanged, but with a fixed range of 0 to 100. For example,
    ''' typing -5 becomes 0 and is written to the bound property.
    ''' </summary>
    Private Sub OnHumiFixValueChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Single = 0.0
                    If Single.TryParse(tb.Text, Value) = True Then
                        Dim bind As Binding = tb.DataBindings.Item(0)
                        Dim bs As BindingSource = DirectCast(bind.DataSource, BindingSource)
                        Dim obj As Object = bs.Current
                        Dim propertyName As String = bind.BindingMemberInfo.BindingMember
                        Dim CurrentValue As Single = obj.GetType.GetProperty(propertyName).GetValue(obj, Nothing)
                        If CurrentValue <> Value Then
                            Value = Math.Max(Value, 0.0F)
                            Value = Math.Min(Value, 100.0F)
                            tb.Text = Value.ToString
                            tb.DataBindings.Item(0).WriteValue()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the other fixed-value handlers, with a fixed range of -100 to 200. For
    ''' example, 250 becomes 200.
    ''' </summary>
    Private Sub OnTempFixValueChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Single = 0.0
                    If Single.TryParse(tb.Text, Value) = True Then
                        Dim bind As Binding = tb.DataBindings.Item(0)
                        Dim bs As BindingSource = DirectCast(bind.DataSource, BindingSource)
                        Dim obj As Object = bs.Current
                        Dim propertyName As String = bind.BindingMemberInfo.BindingMember
                        Dim CurrentValue As Single = obj.GetType.GetProperty(propertyName).GetValue(obj, Nothing)
                        If CurrentValue <> Value Then
                            Value = Math.Max(Value, -100.0F)
                            Value = Math.Min(Value, 200.0F)
                            tb.Text = Value.ToString
                            tb.DataBindings.Item(0).WriteValue()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the other fixed-value handlers, with a range of -9999 to 9999. For example,
    ''' 12000 becomes 9999.
    ''' </summary>
    Private Sub OnCalcFixValueChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Single = 0.0
                    If Single.TryParse(tb.Text, Value) = True Then
                        Dim bind As Binding = tb.DataBindings.Item(0)
                        Dim bs As BindingSource = DirectCast(bind.DataSource, BindingSource)
                        Dim obj As Object = bs.Current
                        Dim propertyName As String = bind.BindingMemberInfo.BindingMember
                        Dim CurrentValue As Single = obj.GetType.GetProperty(propertyName).GetValue(obj, Nothing)
                        If CurrentValue <> Value Then
                            Value = Math.Max(Value, -9999.0F)
                            Value = Math.Min(Value, 9999.0F)
                            tb.Text = Value.ToString
                            tb.DataBindings.Item(0).WriteValue()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern and the same -9999 to 9999 range as OnCalcFixValueChanged, applied to the
    ''' analog input fixed-value boxes.
    ''' </summary>
    Private Sub OnAnalogInFixValueChanged(sender As Object, e As System.EventArgs)
        If TypeOf sender Is TextBox Then
            Dim tb As TextBox = DirectCast(sender, TextBox)
            If tb.DataBindings.Count = 1 Then
                If String.IsNullOrEmpty(tb.Text) = False Then
                    Dim Value As Single = 0.0
                    If Single.TryParse(tb.Text, Value) = True Then
                        Dim bind As Binding = tb.DataBindings.Item(0)
                        Dim bs As BindingSource = DirectCast(bind.DataSource, BindingSource)
                        Dim obj As Object = bs.Current
                        Dim propertyName As String = bind.BindingMemberInfo.BindingMember
                        Dim CurrentValue As Single = obj.GetType.GetProperty(propertyName).GetValue(obj, Nothing)
                        If CurrentValue <> Value Then
                            Value = Math.Max(Value, -9999.0F)
                            Value = Math.Min(Value, 9999.0F)
                            tb.Text = Value.ToString
                            tb.DataBindings.Item(0).WriteValue()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the unit control for the chosen calculation. Calculations with selectable units
    ''' fill cbCalcUnitSelect and bind its SelectedValue to the matching DeviceProperties unit
    ''' property. Temperature-type results bind the label to cbTempUnit's text, and pressure-type
    ''' results bind it to cbAmbiPressureUnit's text.
    ''' </summary>
    Private Sub OnCalculationSelectChanged(sender As Object, e As System.EventArgs)
        Dim item As Object = cbCalculationSelect.SelectedItem
        If TypeOf item Is CalculationSourceSelect Then
            ' Both controls are unbound first, so the bindings left from the previous calculation
            ' cannot keep writing into the wrong unit property.
            cbCalcUnitSelect.DataBindings.Clear()
            lblCalcUnit.DataBindings.Clear()
            Select Case DirectCast(item, CalculationSourceSelect).Value
                Case eCalculation.CALC_ENTHALPY_H
                    Dim list As New List(Of EnthalpyPressUnitSelect)
                    list.Add(New EnthalpyPressUnitSelect("kJ/kg", eEnthalpyUnit.Unit_KJKG))
                    list.Add(New EnthalpyPressUnitSelect("BTU/lb", eEnthalpyUnit.Unit_BTU_LB))
                    ' The new list is set as DataSource before the binding is added, so
                    ' SelectedValue is matched against the new list's Value members.
                    cbCalcUnitSelect.DataSource = list
                    cbCalcUnitSelect.ValueMember = "Value"
                    cbCalcUnitSelect.DisplayMember = "Name"
                    cbCalcUnitSelect.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitEnthalpy", False, DataSourceUpdateMode.OnPropertyChanged)
                Case eCalculation.CALC_VAPOR_CONC_Dv, eCalculation.CALC_CONC_AT_SAT_Dvs
                    Dim list As New List(Of Concentration1UnitSelect)
                    list.Add(New Concentration1UnitSelect("g/m3", eConcVolUnit.Unit_G_M3))
                    list.Add(New Concentration1UnitSelect("gr/ft3", eConcVolUnit.Unit_GR_FT3))
                    cbCalcUnitSelect.DataBindings.Clear()
                    cbCalcUnitSelect.DataSource = list
                    cbCalcUnitSelect.ValueMember = "Value"
                    cbCalcUnitSelect.DisplayMember = "Name"
                    cbCalcUnitSelect.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitConcentration1", False, DataSourceUpdateMode.OnPropertyChanged)
                Case eCalculation.CALC_SPEC_HUMI_Q, eCalculation.CALC_MIXING_RATIO_R
                    Dim list As New List(Of Concentration2UnitSelect)
                    list.Add(New Concentration2UnitSelect("g/kg", eConcWeightUnit.Unit_G_KG))
                    list.Add(New Concentration2UnitSelect("gr/lb", eConcWeightUnit.Unit_GR_LL))
                    cbCalcUnitSelect.DataBindings.Clear()
                    cbCalcUnitSelect.DataSource = list
                    cbCalcUnitSelect.ValueMember = "Value"
                    cbCalcUnitSelect.DisplayMember = "Name"
                    cbCalcUnitSelect.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitConcentration2", False, DataSourceUpdateMode.OnPropertyChanged)
                Case eCalculation.CALC_DEWPOINT_DP, eCalculation.CALC_FROSTPOINT_FP, eCalculation.CALC_WETBULB_Tw
                    lblCalcUnit.DataBindings.Add("Text", cbTempUnit, "Text", False, DataSourceUpdateMode.OnPropertyChanged)
                Case eCalculation.CALC_PARTIAL_PR_E, eCalculation.CALC_SATURATION_PR_Ew
                    lblCalcUnit.DataBindings.Add("Text", cbAmbiPressureUnit, "Text", False, DataSourceUpdateMode.OnPropertyChanged)
            End Select
            ' The combo is shown only when one of the unit-list cases bound it. A calculation not
            ' listed in the Select leaves both controls unbound, which shows the label with
            ' whatever text it already had.
            cbCalcUnitSelect.Visible = cbCalcUnitSelect.DataBindings.Count = 1
            lblCalcUnit.Visible = Not cbCalcUnitSelect.Visible
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the load controls for output 1 to 4 according to the range combo that raised
    ''' the event. They are visible when the selected output stage is Endstufe0_20mA or higher in
    ''' that enum. A combo not listed here still has its selection read but changes no controls.
    ''' </summary>
    Private Sub OnOutSelectChanged(sender As Object, e As System.EventArgs)
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        Dim VisibleCtrls As New List(Of Control)
        If cb Is cbOut1Range Then
            VisibleCtrls.Add(Me.tlpOut1Load)
            VisibleCtrls.Add(Me.lblOut1Load)
        ElseIf cb Is cbOut2Range Then
            VisibleCtrls.Add(Me.tlpOut2Load)
            VisibleCtrls.Add(Me.lblOut2Load)
        ElseIf cb Is cbOut3Range Then
            VisibleCtrls.Add(Me.tlpOut3Load)
            VisibleCtrls.Add(Me.lblOut3Load)
        ElseIf cb Is cbOut4Range Then
            VisibleCtrls.Add(Me.tlpOut4Load)
            VisibleCtrls.Add(Me.lblOut4Load)
        End If
        ' SelectedItem must be an OutEndstufeSelect; if nothing is selected or the item is of
        ' another type, this cast throws.
        Dim Visible As Boolean = DirectCast(cb.SelectedItem, OutEndstufeSelect).Value >= CRP.DeviceProperties.eEndstufe.Endstufe0_20mA
        For Each ctrl As Control In VisibleCtrls
            ctrl.Visible = Visible
        Next
    End Sub

    ''' <summary>
    ''' For each of relays 1 to 6, the "off manually" box is checked exactly when neither the
    ''' timeout box nor the alarm-end box is checked. For example, clearing the timeout box while
    ''' alarm-end is unchecked turns manual on.
    ''' </summary>
    Private Sub OnRelOutModeCheckedChanged(sender As Object, e As System.EventArgs)
        If sender Is cbRel1OffTimeout Or sender Is cbRel1OffAlarmEnd Then
            cbRel1OffManual.Checked = Not (cbRel1OffTimeout.Checked Or cbRel1OffAlarmEnd.Checked)
        ElseIf sender Is cbRel2OffTimeout Or sender Is cbRel2OffAlarmEnd Then
            cbRel2OffManual.Checked = Not (cbRel2OffTimeout.Checked Or cbRel2OffAlarmEnd.Checked)
        ElseIf sender Is cbRel3OffTimeout Or sender Is cbRel3OffAlarmEnd Then
            cbRel3OffManual.Checked = Not (cbRel3OffTimeout.Checked Or cbRel3OffAlarmEnd.Checked)
        ElseIf sender Is cbRel4OffTimeout Or sender Is cbRel4OffAlarmEnd Then
            cbRel4OffManual.Checked = Not (cbRel4OffTimeout.Checked Or cbRel4OffAlarmEnd.Checked)
        ElseIf sender Is cbRel5OffTimeout Or sender Is cbRel5OffAlarmEnd Then
            cbRel5OffManual.Checked = Not (cbRel5OffTimeout.Checked Or cbRel5OffAlarmEnd.Checked)
        ElseIf sender Is cbRel6OffTimeout Or sender Is cbRel6OffAlarmEnd Then
            cbRel6OffManual.Checked = Not (cbRel6OffTimeout.Checked Or cbRel6OffAlarmEnd.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when at least one report flag is set. The report is generated with bNewUnitProcoll
    ''' passed in; it is opened in a viewer owned by the main form when bNewUnitProcollOpen is set;
    ''' and the file is deleted again when bNewUnitProcoll is not set. Errors are logged and not
    ''' passed on.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try

            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                Dim FileName As String = GenerateReport(IniFile.StrHW4Set.bNewUnitProcoll)
                Dim FileInfo As New System.IO.FileInfo(FileName)

                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim frmEdit As New frmShowTextFile(FileName)
                    frmEdit.Show()
                    frmEdit.Owner = frmMain.GetMainRef()
                End If

                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    ' The one-second pause comes after the viewer, if any, has been opened and
                    ' before the file is deleted. The attributes are reset to Normal first, so a
                    ' read-only flag does not block File.Delete.
                    System.Threading.Thread.Sleep(1000)
                    If FileInfo.Exists Then
                        FileInfo.Attributes = FileAttributes.Normal
                    End If
                    System.IO.File.Delete(FileName)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
