' Builds the adjustment report after a humidity or temperature adjustment and saves it as a PDF. A
' public entry point chooses the mode, and CheckProtocoll checks the two report settings and picks
' a free file name. It then builds the report text in a StringWriter (header, one block per probe,
' footer) and hands it to the PDF report class. Every label passes through LNG, which looks up a
' numbered text in the language file and falls back to the text inside the key. Errors are logged
' and swallowed at each level, so a failure yields an empty or partial report rather than an
' exception to the caller.
Imports System.IO

Imports IxlaVia.HygroClip

''' <summary>
''' Protokoll nach einer Justierung erstellen.
''' </summary>
Public Class AdjustProtocoll

#Region "Language"

    ''' <summary>
    ''' Sprachabhängigen Text aus Sprachdatei lesen.
    ''' </summary>
    ''' <param name="TextConst">Sprachkonstante, wie Text in der Sprachdatei zu finden ist.</param>
    ''' <returns>Text in der gewählten Sprache.</returns>
    Private Function LNG(ByVal TextConst As String) As String
        Dim sResult As String
        Dim iLng As Integer

        Try
            ' The three characters after the leading marker are read as a number. For example,
            ' "$109GeräteInfo" gives 109, which becomes the key "000109" in the section
            ' [form.Adjust2].
            iLng = CInt(Val(TextConst.Substring(1, 3)))

            ' For a zero or non-numeric code no lookup is made. sResult then stays Nothing, which
            ' VB compares as equal to an empty string, so the fallback below applies.
            If iLng > 0 Then
                sResult = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(iLng, "000000"))
            End If

            If sResult = "" Then
                ' The marker and the three digits are removed, so the fallback is, for example,
                ' "GeräteInfo".
                sResult = TextConst.Remove(0, 4)
            End If

            Return sResult

        Catch ex As Exception
            ' A key shorter than four characters makes Substring or Remove throw, and the caller
            ' then gets "???" as the label.
            Event_Logg(ex.Message, ex.StackTrace)

            Return "???"
        End Try
    End Function

#End Region

#Region "Create Protocoll"

    ''' <summary>
    ''' Eine gespeicherte Protokoll überprüfen und anzeigen.
    ''' </summary>
    Private Sub CheckProtocoll(ByVal probes As List(Of AdjustProbeInfo), ByVal Mode As String)
        Try
            ' Nothing is generated unless at least one of the two settings is on. The PDF is
            ' written in either case; the event entry depends only on bNewUnitProcoll, and opening
            ' the file only on bNewUnitProcollOpen.
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then

                Dim sFilename As String
                Dim content As String
                Dim tCreator As PDFCalibrationReport
                sFilename = Me.CreateFilenameProtocoll(probes)
                content = ""

                ' Any mode other than "Humi" or "Temp" leaves content empty, as does a content
                ' builder that fails and returns an empty string; the report is still written.
                If Mode = "Humi" Then
                    content = Me.CreateHumiAdjustProtocollContent(probes)
                End If
                If Mode = "Temp" Then
                    content = Me.CreateTempAdjustProtocollContent(probes)
                End If
                ' The PDF report class receives the whole text at once and CreateTo writes it to
                ' the chosen file. Any failure while writing or opening is logged, and the
                ' remaining steps are skipped.
                tCreator = New PDFCalibrationReport(content)
                tCreator.CreateTo(sFilename)

                If IniFile.StrHW4Set.bNewUnitProcoll = True Then
                    ' The user-event entry records the current time and the report path.
                    Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, sFilename)
                End If

                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    ' Passing a file name to Process.Start opens it with the program registered
                    ' for its type.
                    Process.Start(sFilename)
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Name der Protokolldatei erzeugen.
    ''' </summary>
    Private Function CreateFilenameProtocoll(ByVal probes As List(Of AdjustProbeInfo)) As String
        Dim sFilename As String

        ' One probe names the file by its serial number. Several probes, or an empty list, use a
        ' 12-digit stamp of four-digit year and two-digit month, day, hour and minute, which
        ' CreateFilename extends with _ADJ and a counter.
        If probes.Count = 1 Then
            sFilename = CreateFilename(probes(0).Serialnumber)
        Else
            Dim sSerial As String
            sSerial = Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
            sFilename = CreateFilename(sSerial)
        End If

        Return sFilename
    End Function

    ''' <summary>
    ''' Ein Feuchte Protokoll überprüfen und anzeigen.
    ''' </summary>
    ''' <param name="probes">Alle Sensor hier sind im 'Feuchte Justierung' und im 'Temperatur OK'</param>
    Public Sub CheckHumiProtocoll(ByVal probes As List(Of AdjustProbeInfo))
        Me.CheckProtocoll(probes, "Humi")
    End Sub

    ''' <summary>
    ''' Ein Temperatur Protokoll überprüfen und anzeigen.
    ''' </summary>
    ''' <param name="probes">Alle Sensor hier sind im 'Temperatur Justierung'</param>
    Public Sub CheckTempProtocoll(ByVal probes As List(Of AdjustProbeInfo))
        Me.CheckProtocoll(probes, "Temp")
    End Sub

#Region "Create Protocoll Content"

    ''' <summary>
    ''' Feuchte Protokoll erzeugen
    ''' </summary>
    ''' <param name="probes">Alle Sensor hier sind im 'Feuchte Justierung' und im 'Temperatur OK'</param>
    ''' <returns>Inhalt des Protokolls</returns>
    Private Function CreateHumiAdjustProtocollContent(ByVal probes As List(Of AdjustProbeInfo)) As String
        Dim sSeperatorLine As String
        Dim sSeperatorOderNumericLine As String
        Dim n As Integer
        Dim sValue As String

        Try
            sSeperatorLine = "______________________________________________________________________"

            Dim writer As New StringWriter

            Me.CreateProtocollHeader(writer)

            For Each probe As AdjustProbeInfo In probes
                writer.WriteLine(sSeperatorLine)

                writer.WriteLine(LNG("$109GeräteInfo"))
                writer.WriteLine(Me.LNG("$112Serienummer") & ": " & probe.Serialnumber)
                writer.WriteLine(Me.LNG("$113Beschreibung") & ": " & probe.Description)

                writer.WriteLine("")

                ' The old-adjustment block appears only when the stored history has an original or
                ' a user humidity adjustment; each part is printed only when its own count is
                ' positive.
                If probe.FDAInfo.OriginalHumiCount > 0 Or probe.FDAInfo.HumiAdjustCount > 0 Then
                    writer.WriteLine(Me.LNG("$250Alte Justierung"))

                    If probe.FDAInfo.OriginalHumiCount > 0 Then
                        writer.WriteLine(Me.LNG("$251Feuchte Original"))

                        ' A fixed sentinel date in the stored history is printed as the n/a text
                        ' instead of a date. The ID always follows as eight digits, so 42 becomes
                        ' 00000042.
                        If probe.FDAInfo.OriginalHumiDate = New Date(2000, 1, 1, 0, 0, 0) Then
                            sValue = Me.LNG("$252n/a")
                        Else
                            sValue = Format(probe.FDAInfo.OriginalHumiDate, "short date")
                        End If

                        writer.WriteLine(Me.LNG("$253Datum") & ": " & sValue & " / " & Format(probe.FDAInfo.OriginalHumiID, "00000000"))

                        sSeperatorOderNumericLine = Me.LNG("$254Punkte") & ": "

                        ' Capping at the array length keeps the index in range when the stored
                        ' count exceeds the array. For example, a count of 5 with 3 stored points
                        ' prints indices 0 to 2, each with one decimal and a percent sign.
                        For n = 0 To Math.Min(probe.FDAInfo.OriginalHumiCount - 1, probe.FDAInfo.OriginalHumiPoints.Length - 1)
                            sSeperatorOderNumericLine = sSeperatorOderNumericLine & " " & Format(probe.FDAInfo.OriginalHumiPoints(n), "0.0") & "%"
                        Next

                        writer.WriteLine(sSeperatorOderNumericLine)
                    End If

                    If probe.FDAInfo.HumiAdjustCount > 0 Then
                        writer.WriteLine(Me.LNG("$255Feuchte Benutzer"))

                        If probe.FDAInfo.HumiAdjustDate = New Date(2000, 1, 1, 0, 0, 0) Then
                            sValue = Me.LNG("$252n/a")
                        Else
                            sValue = Format(probe.FDAInfo.HumiAdjustDate, "short date")
                        End If

                        writer.WriteLine(Me.LNG("$253Datum") & ": " & sValue & " / " & Format(probe.FDAInfo.HumiAdjustID, "00000000"))

                        sSeperatorOderNumericLine = Me.LNG("$254Punkte") & ": "

                        ' User adjustment points are printed the same way, capped by both the
                        ' count and the array length.
                        For n = 0 To Math.Min(probe.FDAInfo.HumiAdjustCount - 1, probe.FDAInfo.HumiAdjustPoints.Length - 1)
                            sSeperatorOderNumericLine = sSeperatorOderNumericLine & " " & Format(probe.FDAInfo.HumiAdjustPoints(n), "0.0") & "%"
                        Next

                        writer.WriteLine(sSeperatorOderNumericLine)
                    End If
                End If

                writer.WriteLine("")

                ' A single point prints one reference with the acquisition date; otherwise each
                ' point is listed and only the last carries the date. AdjValues are divided by
                ' 100, so 3500 prints as 35.00%.
                If probe.HumiPoints.Count = 1 Then
                    writer.WriteLine(Me.LNG("$116Feuchte Einpunktjustierung"))

                    writer.WriteLine(Me.LNG("$121Messpunkt") & " 1 (" & Format(probe.FDAInfo.AquireDate, "short date") & ")")
                    writer.WriteLine(Me.LNG("$117Referenzwert") & ": " & Format(probe.HumiPoints.AdjValues(0) / 100, "0.00") & "%")
                Else
                    writer.WriteLine(Me.LNG("$120Feuchte Mehrpunktjustierung"))

                    ' With a count of 0 this loop does not run, so only the multi-point heading is
                    ' written.
                    For n = 0 To probe.HumiPoints.Count - 1
                        If n < probe.HumiPoints.Count - 1 Then writer.WriteLine(Me.LNG("$121Messpunkt") & " " & Format(n + 1, "0"))
                        If n = probe.HumiPoints.Count - 1 Then writer.WriteLine(Me.LNG("$121Messpunkt") & " " & Format(n + 1, "0") & " (" & Format(probe.FDAInfo.AquireDate, "short date") & ")")
                        writer.WriteLine(Me.LNG("$117Referenzwert") & ": " & Format(probe.HumiPoints.AdjValues(n) / 100, "0.00") & "%")
                        writer.WriteLine("")
                    Next
                End If
            Next

            Me.CreateProtocollFooter(writer)

            ' The result is assigned through the function name before the writer is disposed, so
            ' the returned text is already complete.
            CreateHumiAdjustProtocollContent = writer.ToString
            writer.Dispose()

        Catch ex As Exception
            ' Any exception, such as a missing FDAInfo or HumiPoints, is logged and an empty
            ' string is returned, which CheckProtocoll still passes to the PDF report.
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Temperatur Protokoll erzeugen.
    ''' </summary>
    ''' <param name="probes">Alle Sensor hier sind im 'Temperatur Justierung'.</param>
    ''' <returns>Inhalt des Protokolls</returns>
    Private Function CreateTempAdjustProtocollContent(ByVal probes As List(Of AdjustProbeInfo)) As String
        Dim sSeperatorLine As String
        Dim sSeperatorOderNumericLine As String
        Dim n As Integer
        Dim sValue As String
        Dim Unit_Farenheit As Boolean
        Dim TempKindStr As String
        Try
            sSeperatorLine = "______________________________________________________________________"

            Dim writer As New StringWriter

            Me.CreateProtocollHeader(writer)

            For Each probe As AdjustProbeInfo In probes
                ' The unit is chosen per probe from its displayed temperature text. Any F in it
                ' selects Fahrenheit conversion for the stored history and the °F suffix for the
                ' acquired values.
                If probe.Temp.Contains("F") Then Unit_Farenheit = True Else Unit_Farenheit = False
                If probe.Temp.Contains("F") Then TempKindStr = "°F" Else TempKindStr = "°C"
                writer.WriteLine(sSeperatorLine)

                writer.WriteLine(LNG("$109GeräteInfo"))
                writer.WriteLine(Me.LNG("$112Serienummer") & ": " & probe.Serialnumber)
                writer.WriteLine(Me.LNG("$113Beschreibung") & ": " & probe.Description)

                writer.WriteLine("")

                If probe.FDAInfo.OriginalTempCount > 0 Or probe.FDAInfo.TempAdjustCount > 0 Then
                    writer.WriteLine(Me.LNG("$250Alte Justierung"))

                    If probe.FDAInfo.OriginalTempCount > 0 Then
                        writer.WriteLine(Me.LNG("$256Temperatur Original"))

                        If probe.FDAInfo.OriginalTempDate = New Date(2000, 1, 1, 0, 0, 0) Then
                            sValue = Me.LNG("$252n/a")
                        Else
                            sValue = Format(probe.FDAInfo.OriginalTempDate, "short date")
                        End If

                        writer.WriteLine(Me.LNG("$253Datum") & ": " & sValue & " / " & Format(probe.FDAInfo.OriginalTempID, "00000000"))

                        sSeperatorOderNumericLine = Me.LNG("$254Punkte") & ": "
                        ' Stored points are converted from Celsius by FormatTempValue and appended
                        ' one after another with no separator between them.
                        For n = 0 To Math.Min(probe.FDAInfo.OriginalTempCount - 1, probe.FDAInfo.OriginalTempPoints.Length - 1)
                            sSeperatorOderNumericLine = sSeperatorOderNumericLine & FormatTempValue(probe.FDAInfo.OriginalTempPoints(n), Unit_Farenheit)
                        Next

                        writer.WriteLine(sSeperatorOderNumericLine)
                    End If

                    If probe.FDAInfo.TempAdjustCount > 0 Then
                        writer.WriteLine(Me.LNG("$257Temperatur Benutzer"))

                        If probe.FDAInfo.TempAdjustDate = New Date(2000, 1, 1, 0, 0, 0) Then
                            sValue = Me.LNG("$252n/a")
                        Else
                            sValue = Format(probe.FDAInfo.TempAdjustDate, "short date")
                        End If

                        writer.WriteLine(Me.LNG("$253Datum") & ": " & sValue & " / " & Format(probe.FDAInfo.TempAdjustID, "00000000"))

                        sSeperatorOderNumericLine = Me.LNG("$254Punkte") & ": "
                        For n = 0 To Math.Min(probe.FDAInfo.TempAdjustCount - 1, probe.FDAInfo.TempAdjustPoints.Length - 1)
                            sSeperatorOderNumericLine = sSeperatorOderNumericLine & FormatTempValue(probe.FDAInfo.TempAdjustPoints(n), Unit_Farenheit)
                        Next

                        writer.WriteLine(sSeperatorOderNumericLine)
                    End If
                End If

                writer.WriteLine("")

                ' Exactly one acquired point gives the single-point layout. Every other value,
                ' including the initial -1, prints two points from RefValue1/2 and
                ' NominalValue1/2, shown as stored with the unit suffix and not converted.
                If probe.TempAcquired = 1 Then
                    writer.WriteLine(Me.LNG("$122Temperatur Einpunktjustierung"))

                    writer.WriteLine(Me.LNG("$121Messpunkt") & " 1 (" & Format(probe.TempPoints.AquireDate, "short date") & ")")
                    writer.WriteLine(Me.LNG("$117Referenzwert") & ": " & Format(probe.TempPoints.RefValue1, "0.00") & TempKindStr)
                    writer.WriteLine(Me.LNG("$118Erfasster Messwert") & ": " & Format(probe.TempPoints.NominalValue1, "0.00") & TempKindStr)
                Else
                    writer.WriteLine(Me.LNG("$125Temperatur Mehrpunktjustierung"))

                    writer.WriteLine(Me.LNG("$121Messpunkt") & "1")
                    writer.WriteLine(Me.LNG("$117Referenzwert") & ": " & Format(probe.TempPoints.RefValue1, "0.00") & TempKindStr)
                    writer.WriteLine(Me.LNG("$118Erfasster Messwert") & ": " & Format(probe.TempPoints.NominalValue1, "0.00") & TempKindStr)

                    ' The acquisition date is shown only on the second point.
                    writer.WriteLine(Me.LNG("$121Messpunkt") & "2 (" & Format(probe.TempPoints.AquireDate, "short date") & ")")
                    writer.WriteLine(Me.LNG("$117Referenzwert") & ": " & Format(probe.TempPoints.RefValue2, "0.00") & TempKindStr)
                    writer.WriteLine(Me.LNG("$118Erfasster Messwert") & ": " & Format(probe.TempPoints.NominalValue2, "0.00") & TempKindStr)
                End If
            Next

            Me.CreateProtocollFooter(writer)

            CreateTempAdjustProtocollContent = writer.ToString
            writer.Dispose()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Temperatur formatieren.
    ''' </summary>
    ''' <param name="value">Celsius</param>
    ''' <param name="farenheit">True: Wert wird in Fahrenheit verwendet</param>
    Private Function FormatTempValue(ByVal value As Single, ByVal farenheit As Boolean) As String
        Try
            ' Fahrenheit is computed as value × 1.8 + 32, so 25 °C becomes 77.00°F. If an
            ' exception occurs, the function returns Nothing.
            If farenheit = True Then
                FormatTempValue = Format(value * 1.8 + 32, "0.00") & "°F"
            Else
                FormatTempValue = Format(value, "0.00") & "°C"
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Dateiname mit Doppler-Schutz erstellen.
    ''' </summary>
    ''' <param name="DeviceSerial">Seriennummer, die in Dateiname verwendet wird.</param>
    ''' <returns>Komplette neuer Pfad und Dateiname</returns>
    Private Function CreateFilename(ByVal DeviceSerial As String) As String
        Dim i As Integer
        Dim st As String
        Dim sDeviceProtokoll As String
        Dim path As String

        Try
            sDeviceProtokoll = DeviceSerial & "_ADJ"
            ' A backslash is appended to the configured protocol folder, and the name gets _ADJ
            ' and a counter. For example, serial 12345 gives 12345_ADJ_0.pdf, then _1, and so on.
            path = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"

            For i = 0 To 99999
                ' Str puts a leading space before non-negative numbers, which Trim removes.
                st = Str(i).Trim

                CreateFilename = path & sDeviceProtokoll & "_" & st & ".pdf"

                ' The first index whose file does not yet exist is returned, so earlier reports
                ' for the same serial are kept.
                If File.Exists(CreateFilename) = False Then Exit Function
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Kopfzeilen in die Datei schreiben.
    ''' </summary>
    ''' <param name="writer">Datei</param>
    Private Sub CreateProtocollHeader(ByVal writer As TextWriter)
        Dim sSeperatorLine As String

        Try
            sSeperatorLine = "______________________________________________________________________"

            writer.WriteLine(LNG("$105Justierprotokoll"))
            writer.WriteLine(sSeperatorLine)
            ' Date and time are taken from Now in the long formats of the current culture
            ' settings.
            writer.WriteLine(Me.LNG("$107Datum") & ": " & Format(Now, "Long date"))
            writer.WriteLine(Me.LNG("$108Zeit") & ": " & Format(Now, "Long time"))

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Allgemeiner Teil am Ende eines Protokolls schreiben.
    ''' </summary>
    Private Sub CreateProtocollFooter(ByVal writer As TextWriter)
        Dim sSeperatorLine As String

        Try
            sSeperatorLine = "______________________________________________________________________"

            writer.WriteLine(sSeperatorLine)
            ' The user name and description are read from sMeName and sMeDescript at the moment
            ' the footer is written.
            writer.WriteLine(Me.LNG("$130User") & ": " & sMeName)
            writer.WriteLine(Me.LNG("$131Beschreibung") & ": " & sMeDescript)
            writer.WriteLine("")
            writer.WriteLine(Me.LNG("$133HW4Version") & ": " & Var.GetHW4Version())
            ' The license ID is printed with two digits and the license serial with eight,
            ' separated by a space.
            writer.WriteLine(Me.LNG("$134HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            ' When user monitoring is on, the path of the current year's user-event file is added.
            ' It is built from the configured folder, HW4USER_, the four-digit year and .evt.
            If IniFile.StrHW4Set.bUserControl = True Then
                writer.WriteLine(sSeperatorLine)
                writer.WriteLine(Me.LNG("$135DateiBenutzerüberwachung"))
                writer.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

End Class
