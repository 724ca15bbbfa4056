' Shows and edits a device's settings in a form, guards writing behind an optional password,
' writes the settings to the device and can produce a read-only settings report. Values flow from
' _DeviceProps through DevicePropertiesBindingSource into the controls, and back the same way as
' the user edits them. StartWriteData drives a save: it checks _ChangedFlag, calls
' CheckWriteProtection, writes with one retry, then calls CheckMakeProtokoll, which uses
' GenerateReport and AddLineData. _ChangedFlag and _PasswordEntered are wait handles polled with a
' zero timeout, so each is read as a flag without blocking. Opening a file swaps in a new
' _DeviceProps, which must then be rebound through BindManualProperties.
Imports IxlaVia

Imports System.IO

Partial Public Class frmCRP1
    Inherits MyBaseForm

    ''' <summary>
    ''' Builds the item list for each choice box and binds the box's SelectedValue to the matching
    ''' property on DevicePropertiesBindingSource. Each box's bindings are cleared first, so the
    ''' method can run again after the binding source gets a new object, as it does when a file is
    ''' opened.
    ''' </summary>
    Private Sub BindManualProperties()
        ' TempUnit
        Dim Ts As List(Of TempUnitSelect) = New List(Of TempUnitSelect)()
        Ts.Add(New TempUnitSelect("°C", IxlaVia.C1RP.DeviceProperties.eTempUnit.C))   '= 3, 
        Ts.Add(New TempUnitSelect("°F", IxlaVia.C1RP.DeviceProperties.eTempUnit.F))  '= 4
        ' WinForms throws if a second binding targets SelectedValue on the same control, so a
        ' repeat call would fail without this Clear.
        cbTempUnit.DataBindings.Clear()
        cbTempUnit.DataSource = Ts
        cbTempUnit.ValueMember = "Value"
        cbTempUnit.DisplayMember = "Name"
        ' OnPropertyChanged writes a new selection into the property at once, rather than waiting
        ' for the control to lose focus.
        cbTempUnit.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

        ' RelaisSource1/2
        Dim RelLst As List(Of RelaisSourceSelect) = New List(Of RelaisSourceSelect)()
        RelLst.Add(New RelaisSourceSelect(LNG(303, "-"), IxlaVia.C1RP.DeviceProperties.eRelaisTrigger.Undefined))        ' = 0,
        RelLst.Add(New RelaisSourceSelect(LNG(300, "Feuchte"), IxlaVia.C1RP.DeviceProperties.eRelaisTrigger.Humi))        ' = 1,
        RelLst.Add(New RelaisSourceSelect(LNG(301, "Temperatur"), IxlaVia.C1RP.DeviceProperties.eRelaisTrigger.Temp))        ' = 2,
        RelLst.Add(New RelaisSourceSelect(LNG(302, "Taupunkt"), IxlaVia.C1RP.DeviceProperties.eRelaisTrigger.DewPoint))        ' = 3,
        ' The list index picks the property: index 0 binds to Relais1Source and index 1 to
        ' Relais2Source, through the i + 1 in the format string below.
        Dim RelCombos As List(Of ComboBox) = New List(Of ComboBox)() From {cbRel1Source, cbRel2Source}
        For i As Integer = 0 To RelCombos.Count - 1
            RelCombos(i).DataBindings.Clear()
            ' Each box gets its own copy of the list. If both shared one list object, they would
            ' share a currency manager in the form's BindingContext, and choosing in one box would
            ' move the other.
            RelCombos(i).DataSource = New List(Of RelaisSourceSelect)(RelLst)
            RelCombos(i).ValueMember = "Value"
            RelCombos(i).DisplayMember = "Name"
            Dim bindingPath As String = String.Format("Relais{0}Source", i + 1)
            RelCombos(i).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, bindingPath, False, DataSourceUpdateMode.OnPropertyChanged)
        Next

        ' OutRange1/2
        Dim OutLst As List(Of OutEndstufeSelect) = New List(Of OutEndstufeSelect)()
        ' Only these two output ranges are offered, and both output boxes get the same choices.
        OutLst.Add(New OutEndstufeSelect("0..10V", IxlaVia.C1RP.DeviceProperties.eEndstufe.Endstufe0_10V))        ' = 2
        OutLst.Add(New OutEndstufeSelect("4..20mA", IxlaVia.C1RP.DeviceProperties.eEndstufe.Endstufe4_20mA))        '= 4
        Dim OutRanges As List(Of ComboBox) = New List(Of ComboBox)() From {cbOut1Range, cbOut2Range}
        For i As Integer = 0 To OutRanges.Count - 1
            OutRanges(i).DataBindings.Clear()
            OutRanges(i).DataSource = New List(Of OutEndstufeSelect)(OutLst)
            OutRanges(i).ValueMember = "Value"
            OutRanges(i).DisplayMember = "Name"
            Dim bindingPath As String = String.Format("Out{0}Range", i + 1)
            OutRanges(i).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, bindingPath, False, DataSourceUpdateMode.OnPropertyChanged)
        Next

        ' OutSelect1/2
        Dim OutSelectLst As List(Of OutDataSelect) = New List(Of OutDataSelect)()
        OutSelectLst.Add(New OutDataSelect(LNG(300, "Feuchte"), IxlaVia.C1RP.DeviceProperties.eDataSelect.Humi))        '= 1
        OutSelectLst.Add(New OutDataSelect(LNG(301, "Temperatur"), IxlaVia.C1RP.DeviceProperties.eDataSelect.Temp))        '= 2
        OutSelectLst.Add(New OutDataSelect(LNG(302, "Taupunkt"), IxlaVia.C1RP.DeviceProperties.eDataSelect.DewPoint))        '= 3
        Dim OutSelects As List(Of ComboBox) = New List(Of ComboBox)() From {cbOut1Select, cbOut2Select}
        ' Same pattern as the relay loop: i = 0 binds cbOut1Select to Out1Select and i = 1 binds
        ' cbOut2Select to Out2Select.
        For i As Integer = 0 To OutSelects.Count - 1
            OutSelects(i).DataBindings.Clear()
            OutSelects(i).DataSource = New List(Of OutDataSelect)(OutSelectLst)
            OutSelects(i).ValueMember = "Value"
            OutSelects(i).DisplayMember = "Name"
            Dim bindingPath As String = String.Format("Out{0}Select", i + 1)
            OutSelects(i).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, bindingPath, False, DataSourceUpdateMode.OnPropertyChanged)
        Next

        ' DisplayBacklightMode
        Dim Dsp As List(Of DisplayBacklightModeSelect) = New List(Of DisplayBacklightModeSelect)()
        ' The display order differs from the enum order. This is harmless because ValueMember
        ' matches on Value, not on list position.
        Dsp.Add(New DisplayBacklightModeSelect(LNG(503, "Ein"), IxlaVia.C1RP.DeviceProperties.eBacklight.AlwaysOn))  '= 1
        Dsp.Add(New DisplayBacklightModeSelect(LNG(504, "Ein nach Tastendruck"), IxlaVia.C1RP.DeviceProperties.eBacklight.OnKeyPress))   '= 2
        Dsp.Add(New DisplayBacklightModeSelect(LNG(502, "Aus"), IxlaVia.C1RP.DeviceProperties.eBacklight.Off)) '= 0
        cbBacklightMode.DataBindings.Clear()
        cbBacklightMode.DataSource = Dsp
        cbBacklightMode.ValueMember = "Value"
        cbBacklightMode.DisplayMember = "Name"
        cbBacklightMode.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayBacklight", False, DataSourceUpdateMode.OnPropertyChanged)

        ' Display3rdLine
        Dim Dspl3rd As List(Of Display3rdLineSelect) = New List(Of Display3rdLineSelect)()
        ' Display3rdLine is a Boolean here: False is listed as the device name and True as the dew
        ' point.
        Dspl3rd.Add(New Display3rdLineSelect(LNG(507, "Gerätenamen"), False))
        Dspl3rd.Add(New Display3rdLineSelect(LNG(508, "Taupunkt (Dp)"), True))
        cb3rdLine.DataBindings.Clear()
        cb3rdLine.DataSource = Dspl3rd
        cb3rdLine.ValueMember = "Value"
        cb3rdLine.DisplayMember = "Name"
        cb3rdLine.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "Display3rdLine", False, DataSourceUpdateMode.OnPropertyChanged)

        ' Decimals
        Dim alslist As List(Of DisplayDecimalsSelect) = New List(Of DisplayDecimalsSelect)()
        ' DisplayTwoDecimals is a Boolean: False is listed as one decimal place and True as two.
        alslist.Add(New DisplayDecimalsSelect(LNG(510, "1 Dezimastelle"), False))
        alslist.Add(New DisplayDecimalsSelect(LNG(511, "2 Dezimastellen"), True))
        cbDecimals.DataBindings.Clear()
        cbDecimals.DataSource = alslist
        cbDecimals.ValueMember = "Value"
        cbDecimals.DisplayMember = "Name"
        cbDecimals.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayTwoDecimals", False, DataSourceUpdateMode.OnPropertyChanged)


    End Sub

    ''' <summary>
    ''' Checks, Ob ein Schreibschutz aktiviert ist
    ''' Wenn ja, wird der User aufgefordert ein Password einzugeben.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean

        ' Returns True when a write may go ahead. The checks run cheapest first: no protection,
        ' then a password already accepted, and only then a prompt.
        Try
            ' password
            If _DeviceProps.Protection = False Then
                Return True
            End If

            ' Once a correct password sets this handle, later writes skip the prompt. The shown
            ' code only ever sets it.
            If _PasswordEntered.WaitOne(TimeSpan.Zero) = True Then
                Return True
            End If

            ' Because of the Trim, an input of only spaces is treated the same as an empty or
            ' cancelled entry.
            Dim userIn As String = ProtectionInputBox.InputBox(LNG(203, "Passwort eingeben"), LNG(205, "Geräte Schreibschutz"), 8, False).Trim()   '= "Passwort", "Geräte Schreibschutz"
            ' Cancel or empty input refuses the write and leaves the status text unchanged.
            If String.IsNullOrEmpty(userIn) Then
                Return False
            End If

            ' The password is compared with the Password of the current _DeviceProps. Loading a
            ' file keeps the protection and password that _DeviceProps holds for the device.
            If userIn = _DeviceProps.Password Then
                _PasswordEntered.Set()
                tslblStatus.Text = ""
                Return True
            Else
                ' A wrong password leaves _PasswordEntered unset, so the next write attempt
                ' prompts again.
                tslblStatus.Text = LNG(204, "Passwort falsch") '= "Passwort falsch"
                Return False
            End If

        Catch ex As Exception
            ' Any exception counts as a refusal, so no write follows.
            Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the new address to the device identified by its measured serial number. Only a SUCCESS
    ''' code counts as done, and unlike StartWriteData there is no retry.
    ''' </summary>
    Private Function ChangeDeviceAddress(ByVal newAddr As Integer) As Boolean
        Try
            Dim e As AsciiProtocol.eCODE = _Device.WriteAddress(_DeviceMeasure.Serialnumber, newAddr)
            If e = AsciiProtocol.eCODE.SUCCESS Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Event_Logg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Progress callback with three phases: writeIndex 0 sets up and shows the bar, 1 to maxIndex
    ''' advances it, and anything above maxIndex hides it. For example, writeIndex 3 of maxIndex 12
    ''' shows "25%", with the {1:0} format rounding to a whole number.
    ''' </summary>
    Private Sub OnDeviceWriteDataProgress(ByVal writeIndex As Integer, ByVal maxIndex As Integer)
        Try
            If writeIndex = 0 Then
                pbStatus.Value = 0
                pbStatus.Maximum = maxIndex
                pbStatus.Visible = True
            ElseIf writeIndex <= maxIndex Then
                tslblStatus.Text = String.Format("{0} {1:0}%", LNG(17, "schreiben"), CDbl(writeIndex) / CDbl(maxIndex) * 100.0)
                pbStatus.Value = writeIndex
            Else
                pbStatus.Visible = False
            End If

            ssMain.Refresh()
            ' DoEvents lets the status strip repaint while the write keeps this thread busy
            ' between callbacks.
            Application.DoEvents()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps a typed humidity fixed value to 0..100 and pushes it through the box's single
    ''' binding. The bound property is found by reflection from the binding member name and must
    ''' convert to Single.
    ''' </summary>
    Private Sub OnHumiFixValueChanged(sender As Object, e As EventArgs)
        If TypeOf sender Is TextBox Then
            Dim t As TextBox = CType(sender, TextBox)
            If t.DataBindings.Count = 1 AndAlso Not String.IsNullOrEmpty(t.Text) Then
                Dim fResult As Single = 0.0
                If Single.TryParse(t.Text, fResult) = True Then
                    Dim b As Binding = t.DataBindings(0)
                    Dim deviceData As Object = CType(b.DataSource, BindingSource).Current
                    Dim propName As String = b.BindingMemberInfo.BindingMember
                    Dim fValue As Single = CSng(deviceData.GetType().GetProperty(propName).GetValue(deviceData, Nothing))
                    ' Comparing against the current property value stops repeated passes. Typing
                    ' 150 over 50 clamps to 100, sets the text and writes 100. A later pass finds
                    ' 100 = 100 and does nothing.
                    If fValue <> fResult Then
                        fResult = Math.Max(fResult, 0.0F)
                        fResult = Math.Min(fResult, 100.0F)
                        t.Text = fResult.ToString()
                        t.DataBindings(0).WriteValue()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same scheme as the humidity handler, but clamps to -100..200. For example, typing -150
    ''' becomes -100 and is written back to the bound property.
    ''' </summary>
    Private Sub OnTempFixValueChanged(sender As Object, e As EventArgs)
        If TypeOf sender Is TextBox Then
            Dim t As TextBox = CType(sender, TextBox)
            If t.DataBindings.Count = 1 AndAlso Not String.IsNullOrEmpty(t.Text) Then
                Dim fResult As Single = 0.0
                If Single.TryParse(t.Text, fResult) = True Then
                    Dim b As Binding = t.DataBindings(0)
                    Dim deviceData As Object = CType(b.DataSource, BindingSource).Current
                    Dim propName As String = b.BindingMemberInfo.BindingMember
                    Dim fValue As Single = CSng(deviceData.GetType().GetProperty(propName).GetValue(deviceData, Nothing))
                    If fValue <> fResult Then
                        fResult = Math.Max(fResult, -100.0F)
                        fResult = Math.Min(fResult, 200.0F)
                        t.Text = fResult.ToString()
                        t.DataBindings(0).WriteValue()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A report is made when it is to be shown, kept, or both. The keep setting is passed on as
    ''' userEvent, so user events are logged only for kept reports.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            Dim fi As System.IO.FileInfo
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                Dim fName As String = GenerateReport(IniFile.StrHW4Set.bNewUnitProcoll)

                'Protokoll anzeigen
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim frm As New frmShowTextFile(fName)
                    frm.Show()
                    ' The viewer's owner is set only after it is shown.
                    frm.Owner = frmMain.GetMainRef()
                End If

                'Protokoll nicht speichern
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    ' A report that is only shown is removed after a one-second pause.
                    ' GenerateReport made the file read-only, and File.Delete throws on a
                    ' read-only file, so the attribute is cleared first.
                    Threading.Thread.Sleep(1000)
                    fi = New System.IO.FileInfo(fName)
                    If fi.Exists = True Then fi.Attributes = FileAttributes.Normal
                    File.Delete(fName)    'löschen
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a plain-text settings report and returns its path, or Nothing on error. The ".doc"
    ''' setting changes only the extension, not the content.
    ''' </summary>
    Private Function GenerateReport(ByVal userEvent As Boolean) As String
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            Dim fileName As String = IniFile.StrUnit(_IniIdx).sUnitSerialNumber & "_CNF_"
            Dim fileEnd As String = ""

            'CHK File Ending
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                fileEnd = ".doc"
            Else
                fileEnd = ".txt"
            End If

            'Neuer Filename, falls schon existiert
            Dim path As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Starting at -1 makes the first candidate number 0. If the serial is 123 and
            ' 123_CNF_0.txt exists, the loop moves on to 123_CNF_1.txt, and so on until a name is
            ' free.
            Dim cont As Integer = -1
            Dim ComSpec As String = ""
            Do
                cont += 1
                ComSpec = IO.Path.Combine(path, fileName & cont.ToString & fileEnd)
            Loop While File.Exists(ComSpec) = True

            'Protokoll schreiben
            sw = New System.IO.StreamWriter(ComSpec, False, System.Text.Encoding.Default)

            Dim bar As String = "__________________________________________________"

            'Kopfdaten
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000")) '= "HW4 Bedienungsprogramm"
            sw.WriteLine(bar)
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010")) '= "Geräteprotokoll"
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date")) '= "Datum      : "
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time")) '= "Uhrzeit    : "
            sw.WriteLine(bar)
            sw.WriteLine(LNG(40, "SystemInfo")) '= "Geräte Information"

            ' Values are passed as Object, so each one's ToString decides its text. For combo
            ' SelectedItem entries, that is the select class's ToString.
            AddLineData(sw, 100, _DeviceMFG.DeviceName)
            AddLineData(sw, 101, _DeviceMeasure.Version)
            AddLineData(sw, 102, _DeviceMFG.HWVersion)
            AddLineData(sw, 103, _DeviceMeasure.Serialnumber)
            AddLineData(sw, 104, _DeviceProps.FDADate.ToShortDateString())
            sw.WriteLine(bar)

            sw.WriteLine(LNG(62, "Einstellungen")) '= "Einstellungen"
            AddLineData(sw, 200, _DeviceProps.Description)
            AddLineData(sw, 201, _Device.Address)
            AddLineData(sw, 202, IIf(_DeviceProps.Protection, LNG(80, "on"), LNG(81, "off")))
            sw.WriteLine(bar)

            sw.WriteLine(LNG(41, "Einheiten")) '= "Einheiten"
            AddLineData(sw, 300, tbHumiUnit.Text)
            AddLineData(sw, 301, cbTempUnit.SelectedItem)
            sw.WriteLine(bar)

            sw.WriteLine(LNG(63, "Fühler")) '= "Fühler"
            AddLineData(sw, 400, lblProbeDescVers.Text)
            AddLineData(sw, 402, _DeviceProps.ProbeDescription)

            sw.WriteLine(LNG(2000, "Festwert")) '= "Festwert"
            ' Title keys 300 and 301 are reused from the units section for fixed values 1 and 2.
            ' Both lines show the one shared enable flag, each followed by its own value.
            AddLineData(sw, 300, String.Format("{0} ({1})", IIf(_DeviceProps.FixValuesEnable, LNG(80, "on"), LNG(81, "off")), _DeviceProps.FixValue1))
            AddLineData(sw, 301, String.Format("{0} ({1})", IIf(_DeviceProps.FixValuesEnable, LNG(80, "on"), LNG(81, "off")), _DeviceProps.FixValue2))
            AddLineData(sw, 405, IIf(_DeviceProps.FixValuesIfNoProbe, LNG(80, "on"), LNG(81, "off")))
            sw.WriteLine(bar)

            sw.WriteLine(LNG(42, "Display")) '= "Display"
            ' The contrast is scaled with 50 as 100%, so a trackbar value of 25 prints "50%".
            AddLineData(sw, 500, String.Format("{0:0}%", tbDispContrast.Value / 50.0 * 100))
            AddLineData(sw, 501, cbBacklightMode.SelectedItem)
            AddLineData(sw, 506, cb3rdLine.SelectedItem)
            AddLineData(sw, 509, cbDecimals.SelectedItem)
            sw.WriteLine(bar)

            sw.WriteLine(LNG(69, "Analog Out 1")) '= "Analog Out 1"
            AddLineData(sw, 600, cbOut1Range.SelectedItem)
            AddLineData(sw, 601, cbOut1Select.SelectedItem)
            AddLineData(sw, 602, String.Format("{0}..{1}", _DeviceProps.Out1Low, _DeviceProps.Out1Hi))
            sw.WriteLine(bar)

            sw.WriteLine(LNG(70, "Analog Out 2")) '= "Analog Out 2"
            ' Both analog outputs reuse title keys 600 to 602, so the two blocks are told apart
            ' only by their headings.
            AddLineData(sw, 600, cbOut2Range.SelectedItem)
            AddLineData(sw, 601, cbOut2Select.SelectedItem)
            AddLineData(sw, 602, String.Format("{0}..{1}", _DeviceProps.Out2Low, _DeviceProps.Out2Hi))
            sw.WriteLine(bar)

            sw.WriteLine(LNG(49, "Relais 1")) '= "Relais 1"
            AddLineData(sw, 700, _DeviceProps.Relais1Description)
            AddLineData(sw, 701, cbRel1Source.SelectedItem)
            ' The delay (705) is written before the low/high pair (704), so the lines do not
            ' follow key order.
            AddLineData(sw, 705, _DeviceProps.Relais1Delay)
            AddLineData(sw, 704, String.Format("{0} | {1}", _DeviceProps.Relais1Low, _DeviceProps.Relais1High))
            sw.WriteLine(bar)

            sw.WriteLine(LNG(50, "Relais 2")) '= "Relais 2"
            AddLineData(sw, 700, _DeviceProps.Relais2Description)
            AddLineData(sw, 701, cbRel2Source.SelectedItem)
            AddLineData(sw, 705, _DeviceProps.Relais2Delay)
            AddLineData(sw, 704, String.Format("{0} | {1}", _DeviceProps.Relais2Low, _DeviceProps.Relais2High))
            sw.WriteLine(bar)

            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName) '= "Programm Name     : "
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript) '= "Beschreibung: "
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version()) '= "Programm Version    : "

            'Liscence
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")) '= "Programm License Info : "

            If IniFile.StrHW4Set.bUserControl = True Then
                sw.WriteLine(bar)
                sw.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319")) '= "Usercontroll active"
                ' Prints the path of the user event file: the default event folder, then HW4USER_,
                ' the current year as four digits, and .evt.
                sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            sw.WriteLine(bar)
            sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031")) '= "Unterschrift Bearbeiter"
            ' The writer is closed before AddChkSum so that all text is on disk when the checksum
            ' is taken from the path.
            sw.Close()
            sw.Dispose()

            ' The returned checksum string is recorded as a user event below when userEvent is
            ' True.
            Dim chkSum As String = Var.INI.AddChkSum(ComSpec, False)

            Dim fi As New System.IO.FileInfo(ComSpec)
            ' The report is made read-only only after the checksum is taken, so that step still
            ' sees a writable file. CheckMakeProtokoll clears this attribute before deleting.
            If fi.Exists = True Then fi.Attributes = FileAttributes.ReadOnly     ' Nur zum lesen

            If userEvent = True Then
                Var.INI.WriteUserEvt(Now, 264, ComSpec)
                Var.INI.WriteUserEvt(Now, 266, chkSum)
            End If
            Return ComSpec

        Catch ex As Exception
            ' On failure the writer is disposed and Nothing is returned. Any file already created
            ' stays on disk.
            If sw IsNot Nothing Then sw.Dispose()
            Event_Logg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes one report line as "title : value", with the title text taken from LNG for the given
    ''' key.
    ''' </summary>
    Private Sub AddLineData(writer As System.IO.StreamWriter, lngTitle As Integer, prop As Object)
        writer.WriteLine(String.Format("{0}{1}{2}", LNG(lngTitle, "-"), " : ", prop))
    End Sub

    ''' <summary>
    ''' Returns the "off" text when the alarm is disabled. Otherwise it returns low and high with
    ''' their LNG labels, e.g. "Low: 10 High: 90". A hysteresis of NaN means none is shown, while a
    ''' value such as 2 appends "Hysterese: 2".
    ''' </summary>
    Private Function GetAlarmText(enabled As Boolean, low As Single, high As Single, hystere As Single) As String
        Dim result As String = LNG(81, "off") '="off"
        If enabled = True Then
            result = String.Format("{0}: {1} {2}: {3}",
                LNG(608, "Low"), low, LNG(609, "High"), high) '= "Low", "High"
            If Not Single.IsNaN(hystere) Then
                result &= String.Format(" {0}: {1}", LNG(610, "Hysterese"), hystere) '= "Hysterese"
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' An empty unit interface address means the device is reached as a slave through the master
    ''' interface. Otherwise its own interface is used. Interface codes are 0 serial, 1 USB
    ''' and 2 TCP; any other value leaves PortType as it was.
    ''' </summary>
    Public Shared Sub SetCRP1PortSettings(ByVal iniIndex As Integer, ByVal device As DeviceBase)
        Try
            ' The bus address is always taken from the unit entry, whichever interface is chosen
            ' below. If an exception occurs later, it is logged and the device may be left partly
            ' configured.
            device.Address = StrUnit(iniIndex).byUnitAddress

            If IniFile.StrUnit(iniIndex).sUnitInterfaceAdr = "" Then    ' == Interface ist nicht vorhanden es wird das master interface verwendet
                device.Slave = True
                If IniFile.StrUnit(iniIndex).iMasterInterface = 0 Then device.PortType = Communication.ePortType.COM
                If IniFile.StrUnit(iniIndex).iMasterInterface = 1 Then device.PortType = Communication.ePortType.USB
                If IniFile.StrUnit(iniIndex).iMasterInterface = 2 Then device.PortType = Communication.ePortType.TCP
                device.PortAddress = IniFile.StrUnit(iniIndex).sMasterInterfaceAdr
            Else
                device.Slave = False
                If IniFile.StrUnit(iniIndex).iUnitInterface = 0 Then device.PortType = Communication.ePortType.COM
                If IniFile.StrUnit(iniIndex).iUnitInterface = 1 Then device.PortType = Communication.ePortType.USB
                If IniFile.StrUnit(iniIndex).iUnitInterface = 2 Then device.PortType = Communication.ePortType.TCP
                device.PortAddress = IniFile.StrUnit(iniIndex).sUnitInterfaceAdr
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub StartWriteData(closeAfter As Boolean)
        Try

            ' Moving focus to btnOK makes the control being edited validate, which pushes a
            ' pending edit through its binding before the change flag is read.
            btnOK.Focus()
            ' With no recorded change nothing is written. If the caller asked to close, the form
            ' still closes.
            If _ChangedFlag.WaitOne(TimeSpan.Zero) = False Then
                If closeAfter = True Then Me.Close()
                Exit Sub
            End If

            ' When the password check refuses, the form stays open with the unsaved changes in
            ' place.
            If CheckWriteProtection() = False Then
                Exit Sub
            End If
            ' Copies values from controls without a binding into _DeviceProps. This must happen
            ' before the write, or those values would be left out.
            TakeUnboundProperties()

            Me.Cursor = Cursors.WaitCursor
            ' The licence serial and the current time are stamped into the properties before
            ' writing. The report later prints this same FDADate.
            _DeviceProps.FDA_ID = IniFile.StrLiscense.lLiscenseSNR
            _DeviceProps.FDADate = Date.Now

            ' A failed write is retried once after 500 ms. Only the result of the second attempt
            ' then decides success.
            Dim t1 As AsciiProtocol.eCODE = _Device.Write(_DeviceProps)
            If t1 <> AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(500)
                t1 = _Device.Write(_DeviceProps)
            End If
            If t1 = AsciiProtocol.eCODE.SUCCESS Then
                'change IniFile Device Description
                IniFile.StrUnit(_IniIdx).sUnitsName = _DeviceProps.Description
                Var.INI.WriteUserEvt(Now, 267, String.Format("{0} {1}", _DeviceMFG.DeviceName, _DeviceMFG.SerialNumber))
                ' The report is made only after a successful write, so it reflects what the device
                ' received.
                CheckMakeProtokoll()

                ' Clearing the flag and disabling btAdopt means that pressing again without new
                ' edits writes nothing.
                _ChangedFlag.Reset()
                btAdopt.Enabled = False
                pbStatus.Visible = False
                tslblStatus.Text = LNG(2, "OK")     '= "OK"
                If closeAfter = True Then
                    Me.DialogResult = DialogResult.OK
                    ' The tree view refresh is requested only on the success-and-close path.
                    refeshTreeView = True
                    Me.Close()
                End If
            Else
                pbStatus.Visible = False
                tslblStatus.Text = LNG(16, "Fehler")   '= "Fehler"
            End If

        Catch ex As Exception
            Event_Logg(ex)
        Finally
            ' The Finally also runs for the early Exit Sub paths inside the Try, so the cursor is
            ' always restored.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Loads a property set from a chosen file. The dialog starts in the stored properties folder,
    ''' or in the default system-file folder when none is stored.
    ''' </summary>
    Private Sub ÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Try
            Dim ofg As New OpenFileDialog
            ofg.Filter = "*.DAT|*.DAT| *.*|*.*"

            If (StrHW4Set.DirectoryProperties = "") Then            'setzen des defaults
                ofg.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                ofg.InitialDirectory = StrHW4Set.DirectoryProperties
            End If

            If ofg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim devData As C1RP.DeviceProperties = New C1RP.DeviceProperties()
                ' If loading fails, only the status text changes and the current _DeviceProps
                ' stays in use.
                If IxlaVia.DeviceBase.LoadFromXML(ofg.FileName, devData) = True Then
                    ' A loaded file replaces the whole property set, so the binding source,
                    ' unbound controls and choice bindings are all refreshed from it. The file
                    ' holds no write protection: the device's protection and password stay.
                    devData.Protection = _DeviceProps.Protection
                    devData.Password = _DeviceProps.Password
                    _DeviceProps = devData
                    ' Giving the binding source the new object rebinds every control bound to
                    ' DevicePropertiesBindingSource to it.
                    DevicePropertiesBindingSource.DataSource = _DeviceProps
                    UpdateUnboundDeviceData()
                    ' BindManualProperties runs after the swap so that the choice boxes bind to
                    ' the new current object.
                    BindManualProperties()
                    tslblStatus.Text = LNG(15, "OK")    '= "OK"
                Else
                    tslblStatus.Text = LNG(18, "Fehler in der Datei")    '= "Fehler in der Datei"
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
