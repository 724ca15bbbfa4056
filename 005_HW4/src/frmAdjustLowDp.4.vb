' Handles the humidity and temperature side of the low dew point adjustment dialog: it acquires
' reference points, clears them, runs the adjustment on the device and writes a PDF report. Each
' device action fills the shared Device.Adjust record (action, parameter, probe 0, reference
' value) and sends it with Device.Write. On success, Device.FDA is stamped with the date, the
' license serial number and a point count, and then written back. Acquisition raises
' DeviceInternalSensorData.AcquiredCount locally, DeleteHumiAquired resets it to zero, and the
' humidity adjustment refuses to run while it is zero. After an adjustment the measurement is read
' again into AfterAdjustValue, and only then does CheckMakeAdjustProtokoll build the report.
Imports IxlaVia

Partial Public Class frmAdjustLowDp
    Inherits HW4.MyBaseForm

    'Humidity

    'Punkte löschen 
    Private Function DeleteHumiAquired() As Boolean
        Try
            ' For HCC or HygroLog connections a fresh measurement is read first, and the 2 s pause
            ' follows only when that read fails.
            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then Threading.Thread.Sleep(2000)
            End If

            ' Starts as False so that a failed write or a caught exception reports False to the
            ' caller.
            DeleteHumiAquired = False
            ' A ClearAquired request carries no reference, so probe and reference value are set to
            ' zero.
            Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.ClearAquired
            Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
            Device.Adjust.ProbeNumber = 0
            Device.Adjust.RefValue = 0.0

            If Device.Write(Device.Adjust) = AsciiProtocol.eCODE.SUCCESS Then
                ' The local counter is reset only after the device confirms the clear, so
                ' llHumiAquire and llHumiAdjust see no points afterwards.
                DeviceInternalSensorData.AcquiredCount = 0

                'Messpunkte einlesen und Tabelle aufbauen
                ShowHumiPoints()

                DeleteHumiAquired = True
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    'abrufen ob ein Justierprotokoll erstellt werden soll.
    Protected Sub CheckMakeAdjustProtokoll(ByVal IsHumi As Boolean)
        Try
            ' Runs when either option is set. One option records the report as a user event and
            ' the other opens it, and the PDF is created in both cases.
            If StrHW4Set.bNewUnitProcollOpen Or StrHW4Set.bNewUnitProcoll Then
                ' The file name is chosen before the text is built, so the report never replaces
                ' an existing file.
                Dim PDFFileName As String = CreateProtocollFileName()
                Dim PDFProtokollText As String = CreateProtocollText(IsHumi, False)

                Dim PDF As New PDFCalibrationReport(PDFProtokollText)

                PDF.CreateTo(PDFFileName)

                If StrHW4Set.bNewUnitProcoll = True Then
                    ' The event stores the full PDF path so the report can be found from the user
                    ' event log.
                    INI.WriteUserEvt(Now, eUSER_EVENT.QualityAssProtocol, PDFFileName)
                End If

                If StrHW4Set.bNewUnitProcollOpen = True Then
                    ' Hands the path to Process.Start, which opens the file with the application
                    ' associated with .pdf.
                    Process.Start(PDFFileName)
                End If

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report path in the default protocol folder from the unit's serial number plus
    ''' "_ADJ".
    ''' </summary>
    Private Function CreateProtocollFileName() As String
        Dim IniPathProtokoll As String = StrHW4Set.sDefaultPathProtokollFile
        Dim UnitSerialNumber As String = StrUnit(INI_Index).sUnitSerialNumber & "_ADJ"
        Dim PDFExtension As String = ".pdf"

        Dim FileName As String = String.Format("{0}{1}", IO.Path.Combine(IniPathProtokoll, UnitSerialNumber), PDFExtension)
        ' Number is raised before it is first used, so the suffixes run _2, _3 and so on. For
        ' serial 1234, when 1234_ADJ.pdf exists the next name is 1234_ADJ_2.pdf.
        Dim Number As Integer = 1
        While IO.File.Exists(FileName)
            Number += 1
            ' Format item {2} is the counter and {1} the extension, so the number comes before
            ' ".pdf".
            FileName = String.Format("{0}_{2}{1}", IO.Path.Combine(IniPathProtokoll, UnitSerialNumber), PDFExtension, Number)
        End While

        Return FileName
    End Function

    ''' <summary>
    ''' Assembles the plain text of the adjustment report: header and system info, the old
    ''' adjustment data from OldFDAInfo, the new adjustment, then user and license footer. If an
    ''' exception is caught, it is logged and the function returns Nothing.
    ''' </summary>
    Protected Overridable Function CreateProtocollText(ByVal IsHumi As Boolean, ByVal beforeAdjustProtocoll As Boolean) As String

        Dim i As Integer
        Dim sLine As String = "______________________________________________________________________"
        Dim TempString As String

        Dim DateFDAStr As String

        Try
            Dim sw As New System.IO.StringWriter

            ' LNG resolves the "$nnn" keyed texts into the current language.
            sw.WriteLine(LNG("$105Justierprotokoll"))
            sw.WriteLine(sLine)
            sw.WriteLine(LNG("$107Datum") & ": " & Format(Now, "Long date"))
            sw.WriteLine(LNG("$108Zeit") & ": " & Format(Now, "Long time"))
            sw.WriteLine(sLine)
            TempString = LNG("$124Erfasster Messwert")
            sw.WriteLine(LNG("$109SystemInfo"))
            sw.WriteLine(LNG("$111Version") & ": " & Device.Measure.Version)
            sw.WriteLine(LNG("$112Serienummer") & ": " & Device.Measure.Serialnumber)
            sw.WriteLine(LNG("$113Beschreibung") & ": " & Device.Measure.Description)
            sw.WriteLine(LNG("$114Adresse") & ": " & Device.Address)

            ' Exactly one of the two lines is written, showing protection as off or on.
            If Device.Properties.Protection = False Then sw.WriteLine(LNG("$115Schutz") & ": " & LNG("$004Aus"))
            If Device.Properties.Protection = True Then sw.WriteLine(LNG("$115Schutz") & ": " & LNG("$005Ein"))

            sw.WriteLine(sLine)

            'alte Justierdaten anzeigen
            sw.WriteLine(LNG("$250Alte Justierung"))
            sw.WriteLine("")

            ' Dew point history is listed only when probe 0 delivers a computed value. A NaN value
            ' means the probe has none, so the section is skipped.
            If Single.IsNaN(Device.Measure.Probe(0).Calc) = False Then

                If OldFDAInfo.OriginalHumiCount > 0 Then
                    sw.WriteLine(LNG("$251TP Original"))
                    ' The date 1/1/2000 is treated as "no date stored" and printed as n/a.
                    If OldFDAInfo.OriginalHumiDate = #1/1/2000# Then
                        DateFDAStr = LNG("$252n/a")
                    Else
                        DateFDAStr = Format(OldFDAInfo.OriginalHumiDate, "short date")
                    End If
                    ' The ID is padded to eight digits, so 42 prints as 00000042.
                    sw.WriteLine(LNG("$253Datum") & ": " & DateFDAStr & " / " & Format(OldFDAInfo.OriginalHumiID, "00000000"))
                    TempString = LNG("$254Punkte") & ": "

                    ' The loop is bounded by both the stored count and the array length. A count
                    ' of 5 with 3 stored points lists indices 0 to 2 only.
                    For i = 0 To Math.Min(OldFDAInfo.OriginalHumiCount - 1, OldFDAInfo.OriginalHumiPoints.Length - 1)

                        Dim FormatStr As String = "0.0"

                        TempString = TempString & " " & Format(OldFDAInfo.OriginalHumiPoints(i), FormatStr)

                    Next

                    sw.WriteLine(TempString)
                End If

                If OldFDAInfo.HumiAdjustCount > 0 Then
                    sw.WriteLine(LNG("$255Taupunkt Benutzer"))
                    If OldFDAInfo.HumiAdjustDate = #1/1/2000# Then
                        DateFDAStr = LNG("$252n/a")
                    Else
                        DateFDAStr = Format(OldFDAInfo.HumiAdjustDate, "short date")
                    End If
                    sw.WriteLine(LNG("$253Datum") & ": " & DateFDAStr & " / " & Format(OldFDAInfo.HumiAdjustID, "00000000"))
                    TempString = LNG("$254Punkte") & ": "

                    For i = 0 To Math.Min(OldFDAInfo.HumiAdjustCount - 1, OldFDAInfo.HumiAdjustPoints.Length - 1)

                        Dim FormatStr As String = "0.0"

                        TempString = TempString & " " & Format(OldFDAInfo.HumiAdjustPoints(i), FormatStr)

                    Next

                    sw.WriteLine(TempString)
                End If

            End If

            ' Temperature history is listed only when probe 0 reports a temperature.
            If Single.IsNaN(Device.Measure.Probe(0).Temp) = False Then

                If OldFDAInfo.OriginalTempCount > 0 Then
                    sw.WriteLine(LNG("$256Temperatur Original"))
                    If OldFDAInfo.OriginalTempDate = #1/1/2000# Then
                        DateFDAStr = LNG("$252n/a")
                    Else
                        DateFDAStr = Format(OldFDAInfo.OriginalTempDate, "short date")
                    End If
                    sw.WriteLine(LNG("$253Datum") & ": " & DateFDAStr & " / " & Format(OldFDAInfo.OriginalTempID, "00000000"))
                    TempString = LNG("$254Punkte") & ": "

                    For i = 0 To Math.Min(OldFDAInfo.OriginalTempCount - 1, OldFDAInfo.OriginalTempPoints.Length - 1)
                        ' Stored points are in Celsius and are converted only for display. For
                        ' example, 25 becomes 25 × 1.8 + 32 = 77.00°F.
                        If IsFarenheit Then
                            TempString = TempString & Format(OldFDAInfo.OriginalTempPoints(i) * 1.8 + 32.0, "0.00") & "°F "
                        Else
                            ' Celsius values are concatenated without a format string, so they
                            ' appear with the default number conversion.
                            TempString = TempString & OldFDAInfo.OriginalTempPoints(i) & "°C "
                        End If
                    Next

                    sw.WriteLine(TempString)
                End If

                If OldFDAInfo.TempAdjustCount > 0 Then
                    sw.WriteLine(LNG("$257Temperatur Benutzer"))
                    If OldFDAInfo.TempAdjustDate = #1/1/2000# Then
                        DateFDAStr = LNG("$252n/a")
                    Else
                        DateFDAStr = Format(OldFDAInfo.TempAdjustDate, "short date")
                    End If

                    sw.WriteLine(LNG("$253Datum") & ": " & DateFDAStr & " / " & Format(OldFDAInfo.TempAdjustID, "00000000"))
                    TempString = LNG("$254Punkte") & ": "

                    For i = 0 To Math.Min(OldFDAInfo.TempAdjustCount - 1, OldFDAInfo.TempAdjustPoints.Length - 1)
                        If IsFarenheit Then
                            TempString = TempString & Format(OldFDAInfo.TempAdjustPoints(i) * 1.8 + 32.0, "0.00") & "°F "
                        Else
                            TempString = TempString & OldFDAInfo.TempAdjustPoints(i) & "°C "
                        End If
                    Next

                    sw.WriteLine(TempString)
                End If

            End If

            sw.WriteLine(sLine)
            sw.WriteLine("")

            ' IsHumi chooses between the dew point section built from the lwHumi list and the
            ' single-point temperature section built from the form fields.
            If IsHumi Then

                ' One listed point gives the single-point heading. Any other count, including
                ' zero, takes the multi-point branch, which writes no points when the list is
                ' empty.
                If lwHumi.Items.Count = 1 Then
                    sw.WriteLine(LNG("$116Taupunkt Einpunktjustierung"))
                    sw.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(Device.FDA.AquireDate, "short date") & ")")
                    ' Column 1 of the list row holds the reference value shown to the user.
                    sw.WriteLine(LNG("$117Referenzwert") & ": " & lwHumi.Items(0).SubItems(1).Text)
                    sw.WriteLine("")
                Else
                    sw.WriteLine(LNG("$120Taupunkt Mehrpunktjustierung"))
                    For i = 0 To lwHumi.Items.Count - 1

                        If i < lwHumi.Items.Count - 1 Then sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0"))

                        ' Only the last point carries Device.FDA.AquireDate, the date stamped by
                        ' the most recent acquisition.
                        If i = lwHumi.Items.Count - 1 Then sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0") & " (" & Format(Device.FDA.AquireDate, "short date") & ")")

                        sw.WriteLine(LNG("$117Referenzwert") & ": " & lwHumi.Items(i).SubItems(1).Text)
                        sw.WriteLine("")
                    Next

                End If

            Else
                sw.WriteLine(LNG("$122Temperatur Einpunktjustierung"))
                sw.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(Now, "short date") & ")")
                ' The reference is printed as typed, followed by the device's temperature unit
                ' string, so it is in the user's chosen unit.
                sw.WriteLine(LNG("$117Referenzwert") & ": " & txbTempCali.Text & Device.Properties.TempUnitString)
                sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & lblTemp.Text)
                sw.WriteLine("")
            End If

            sw.WriteLine("")
            sw.WriteLine(sLine)
            sw.WriteLine(LNG("$130User") & ": " & sMeName)
            sw.WriteLine(LNG("$131Beschreibung") & ": " & sMeDescript)
            sw.WriteLine("")
            sw.WriteLine(LNG("$133HW4Version") & ": " & GetHW4Version())
            ' The license ID is padded to two digits and the license serial number to eight.
            sw.WriteLine(LNG("$134HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl = True Then
                sw.WriteLine(sLine)
                sw.WriteLine(LNG("$135DateiBenutzerüberwachung"))
                ' Names the yearly user event file, for example HW4USER_2024.evt inside the
                ' configured event folder.
                sw.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")

            End If

            Dim Result As String = sw.ToString()
            sw.Dispose()
            Return Result       'Result

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    'Fenster wird geschlossen
    Private Sub frmAdjust2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing is refused while a communication is running or has just succeeded.
            If CommunicationStatus = eStatus.InProgress Or CommunicationStatus = eStatus.Success Then

                e.Cancel = True

                Exit Sub
            End If

            ' Asks the background worker to stop, then keeps the message loop running until it has
            ' actually finished, so the form is not torn down under it.
            ThreadWorker.CancelAsync()

            Do While ThreadWorker.IsBusy = True
                Application.DoEvents()
            Loop

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Form wird geöffnet und lädt Messwerte 
    Private Sub frmAdjust2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ForceClose lets the form close itself at once instead of loading device data.
            If ForceClose Then
                Me.Close()
                Exit Sub
            End If


            ' Waits for any running communication by pumping messages, so SetupReadProgress does
            ' not start a second one.
            While CommunicationStatus = eStatus.InProgress
                Application.DoEvents()
            End While

            SetupReadProgress(DeviceSensorData)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''Menuauswahl, Anzeige der Eingaben
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            'welche Seite soll angezeigt werden ?
            Dim SeiteName As String = e.Node.Name
            ' Every control in Panel2 is treated as a Panel page, and the page whose name matches
            ' the selected node is brought to the front.
            For Each SeitenControl As Panel In SplitContainer1.Panel2.Controls
                'panelname="panelname_2"  - Split und Panelbezeichnung
                If SeiteName.Contains("_") Then
                    ' Node names such as "pnlHumi_2" lose their last two characters to match the
                    ' panel "pnlHumi". The full node name is kept in Panel2.Tag.
                    SeiteName = SeiteName.Substring(0, SeiteName.Length - 2)
                End If
                If SeitenControl.Name = SeiteName Then
                    SplitContainer1.Panel2.Tag = e.Node.Name
                    SeitenControl.BringToFront()
                End If
            Next

            ' The chart is redrawn each time its page is selected, so it shows the current points.
            If SeiteName = "pnlHumiChart" Then
                UpdateMeasurementChart()
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'Temperatur Einpunkt justieren
    Protected Sub llAdjustTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustTemp.LinkClicked
        Try
            Try

                ' The reference is checked in order: present, numeric, then within -100 to 200.
                ' The range check uses the value as typed, before any Fahrenheit conversion.
                If txbTempCali.Text = "" Then
                    ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txbTempCali)
                    Exit Sub
                End If

                If CheckFloat(txbTempCali.Text) = False Then
                    ShowToolTip(LNG("$151Referenzwert ungültig"), txbTempCali)
                    Exit Sub
                End If

                If RoVal(txbTempCali.Text) < -100.0 Or RoVal(txbTempCali.Text) > 200.0 Then
                    ShowToolTip(LNG("$151Referenzwert ungültig"), txbTempCali)
                    Exit Sub
                End If

                Dim Code As AsciiProtocol.eCODE

                lblStatus.Text = LNG("$152Justiere Temperatur...")
                StatusStrip1.Refresh()

                ' For HCC or HygroLog connections a measurement is read and the code always waits
                ' 2 s before adjusting.
                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    Code = Device.Read(Device.Measure)
                    Threading.Thread.Sleep(2000)
                End If

                Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
                Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Temp
                Device.Adjust.ProbeNumber = 0
                Device.Adjust.RefValue = RoVal(txbTempCali.Text)

                ' The device takes the reference in Celsius, so a Fahrenheit entry is converted.
                ' For example, 77 becomes (77 − 32) / 1.8 = 25.
                If IsFarenheit Then Device.Adjust.RefValue = CSng((Device.Adjust.RefValue - 32) / 1.8)

                Code = Device.Write(Device.Adjust)

                If Code = AsciiProtocol.eCODE.SUCCESS Then
                    INI.WriteUserEvt(Now, eUSER_EVENT.Adjust_Temp_Succeed, StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)

                    lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
                    StatusStrip1.Refresh()

                    Device.FDA.TempAdjustDate = Now

                    Device.FDA.TempAdjustID = CInt(StrLiscense.lLiscenseSNR)
                    Device.FDA.TempAdjustCount = 1
                    ' The record holds one point, the Celsius reference, padded with a second zero
                    ' entry, while the count stays 1.
                    Device.FDA.TempAdjustPoints = New Single() {Device.Adjust.RefValue, 0}

                    Device.Write(Device.FDA)

                    ShowFDAInfo()

                    ' Waits 1 s, then reads the measurement, with one retry after 200 ms. If both
                    ' reads fail, the report shows "--.--" as the value after adjustment.
                    Threading.Thread.Sleep(1000)
                    Code = Device.Read(Device.Measure)

                    If Code <> AsciiProtocol.eCODE.SUCCESS Then
                        Threading.Thread.Sleep(200)
                        Code = Device.Read(Device.Measure)
                    End If

                    AfterAdjustValue = CType(IIf(Code = AsciiProtocol.eCODE.SUCCESS, Device.Measure.Probe(0).TempString, "--.--"), [String])
                    ' False selects the temperature section of the report.
                    CheckMakeAdjustProtokoll(False)
                Else

                    'Fehler protokollieren
                    INI.WriteUserEvt(Now, eUSER_EVENT.Adjust_Temp_Failure, StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)

                    lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
                End If


            Catch ex As Exception
                Event_Logg(ex.Message, ex.StackTrace)
            End Try

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llHumiAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiAquire.LinkClicked
        Try
            Dim res As MsgBoxResult
            Dim TempMess As Single
            Dim TempRef As Single

            ' Stops at once when CheckWriteProtection returns False.
            If CheckWriteProtection() = False Then Exit Sub

            'Prüfen ob bereits Messwerte erfasst sind
            If DeviceInternalSensorData.AcquiredCount > 0 Then
                ' Only points older than seven days prompt a question. Yes clears them first, No
                ' keeps them and carries on, and Cancel aborts.
                If (Device.FDA.AquireDate < Now.AddDays(-7)) Then
                    res = MsgBox(LNG("$157Es sind noch alte Messwerte erfasst, sollen diese vorher gelöscht werden?"), MsgBoxStyle.YesNoCancel, LNG("$054Messwert erfassen"))

                    If res = MsgBoxResult.Yes Then
                        DeleteHumiAquired()
                    ElseIf res = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If

            End If

            If txbHumiRef.Text = "" Then
                ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txbHumiRef)
                Exit Sub
            End If

            If CheckFloat(txbHumiRef.Text) = False Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), txbHumiRef)
                Exit Sub
            End If

            ' At 100 or more acquired points the handler does nothing further and shows no
            ' message.
            If DeviceInternalSensorData.AcquiredCount < 100 Then
                lblStatus.Text = LNG("$155Messpunkt erfassen...")
                StatusStrip1.Refresh()

                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    Device.Read(Device.Measure)
                    Threading.Thread.Sleep(2000)
                End If

                ' Both the measured probe temperature and the typed dew or frost point are brought
                ' to Celsius before conversion. A Fahrenheit entry of 41 becomes 5.
                If IsFarenheit Then
                    TempMess = CSng((Device.Measure.Probe(0).Temp - 32) / 1.8)

                    TempRef = CSng((RoVal(txbHumiRef.Text) - 32) / 1.8)
                Else
                    TempMess = Device.Measure.Probe(0).Temp

                    TempRef = RoVal(txbHumiRef.Text)
                End If

                ' frmAdjust2 converts the reference dew or frost point, together with the probe
                ' temperature, into the value the device acquires. Results outside 0 to 100 are
                ' rejected.
                If IsFrostPoint Then
                    Device.Adjust.RefValue = frmAdjust2.FpToHumi(TempMess, TempRef)
                Else
                    Device.Adjust.RefValue = frmAdjust2.DpToHumi(TempMess, TempRef)
                End If

                If Device.Adjust.RefValue < 0.0 Or Device.Adjust.RefValue > 100.0 Then
                    ShowToolTip(LNG("$151Referenzwert ungültig"), txbHumiRef)
                    Exit Sub
                End If

                ' Tells the device to use three decimal places for the reference value.
                Device.Adjust.RefValueResolution = 3

                Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Aquire
                Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
                Device.Adjust.ProbeNumber = 0
                If Device.Write(Device.Adjust) = AsciiProtocol.eCODE.SUCCESS Then
                    ' The local count is raised only after the device accepts the point. The
                    ' acquire date is then written to the FDA record for the seven-day check and
                    ' the report.
                    DeviceInternalSensorData.AcquiredCount += 1
                    Device.FDA.AquireDate = Now

                    Device.Write(Device.FDA)
                    DeviceWriteDatesBindingSource.ResetBindings(False)

                    ' The acquired points are read back before ShowHumiPoints rebuilds the list
                    ' from them.
                    Device.Read(DeviceAquiredData)

                    'Messpunkte einlesen und tabelle aufbauen
                    ShowHumiPoints()

                    lblStatus.Text = LNG("$002OK")
                    lwHumi.BringToFront()

                    ' Clears the entry so that the next point is typed fresh.
                    txbHumiRef.Text = ""
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the dew point curve with the points acquired so far (llHumiAquire), as frmAdjust2
    ''' does for humidity, then reads the points and the measurement back for the protocol.
    ''' </summary>
    Private Sub llHumiAdjust_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiAdjust.LinkClicked
        Try
            If Not CheckWriteProtection() Then Exit Sub

            ' Without acquired points there is nothing to adjust, so a hint is shown at the
            ' reference box instead.
            If DeviceInternalSensorData.AcquiredCount = 0 Then
                ShowToolTip(LNG("$100keine Messpunkte erfasst"), txbHumiRef)
                Exit Sub
            End If

            lblStatus.Text = LNG("$158Justiere Feuchte")
            StatusStrip1.Refresh()

            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then Threading.Thread.Sleep(2000)
            End If

            ' Captures the displayed value before the write, for the report.
            BeforeAdjustValue = Label32.Text

            Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
            Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.Humi
            Device.Adjust.ProbeNumber = 0
            ' An Adjust request for humidity sends reference 0 and uses the points already
            ' acquired on the device.
            Device.Adjust.RefValue = 0

            If Device.Write(Device.Adjust) = AsciiProtocol.eCODE.SUCCESS Then
                ' Event code 270 is logged on success and 269 on failure.
                INI.WriteUserEvt(Now, 270, StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)
                Device.FDA.HumiAdjustDate = Now
                Device.FDA.HumiAdjustID = CInt(StrLiscense.lLiscenseSNR)
                ' The FDA record counts the points used, taken from the local counter before the
                ' sensor data is read again.
                Device.FDA.HumiAdjustCount = DeviceInternalSensorData.AcquiredCount
                Device.Write(Device.FDA)
                ShowFDAInfo()

                ' as frmAdjust2: the sensor data read again, so its count of acquired points (none
                ' after an adjustment) is the one ShowHumiPoints lists, and the new adjustment curve
                ' the one Werkjustierung erstellen takes over
                Device.Read(DeviceSensorData)
                Device.Read(DeviceInternalSensorData)
                Device.Read(DeviceAquiredData)

                ' Same read as after the temperature adjustment, with one retry after 200 ms and
                ' "--.--" when both reads fail, but here the computed value is reported.
                Dim Code As AsciiProtocol.eCODE = Device.Read(Device.Measure)
                If Code <> AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(200)
                    Code = Device.Read(Device.Measure)
                End If
                AfterAdjustValue = CType(IIf(Code = AsciiProtocol.eCODE.SUCCESS, Device.Measure.Probe(0).CalcString, "--.--"), [String])
                CheckMakeAdjustProtokoll(True)

                ' The list is rebuilt after the report, so the report lists the points as they
                ' stood before this refresh.
                ShowHumiPoints()
                lblStatus.Text = LNG("$160Feuchte erfolgreich justiert")
            Else
                INI.WriteUserEvt(Now, 269, StrUnit(INI_Index).UnitTypeName & " " & Device.Measure.Serialnumber)
                lblStatus.Text = LNG("$162Justierfehler")
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
