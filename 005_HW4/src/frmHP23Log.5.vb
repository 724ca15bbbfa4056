' Exports the logged data of an HP23 device to files and handles this form's file menus. For the
' text format, AppendHeader writes a sectioned header that ends in the "[#D]" marker, and then
' AppendData (interval log) or AppendBatchData (batch log) writes one tab-separated line per
' entry, so the header must come first and both must agree on column order. For the binary format,
' AppendBinData and AppendBinBatchData write fixed 21-byte records into a MemoryStream, and
' calculated values pass through GetMetricCalcValue. Probe 0 selects the first probe and 1 the
' second, and a negative BatchNumber marks interval logging. Most routines catch their own
' exceptions, log them through Var.Event_Logg and carry on.
Imports IxlaVia
Imports System.IO
Imports System.ComponentModel
Partial Public Class frmHP23Log
    Inherits MyBaseForm


#Region "FileDialog"

    ''' <summary>
    ''' Writes the text header for one probe in this order: device description, process name, device
    ''' info, one block per exported quantity with its unit and alarm limits, then the column
    ''' headline and the "[#D]" marker that the data lines follow. Humidity and temperature blocks
    ''' appear for the chosen probe when their log flag is set, or always in batch mode. Calculated
    ''' blocks appear only in interval mode. A disabled alarm is written as "-.-", so each block
    ''' keeps the same two limit lines.
    ''' </summary>
    Private Shared Sub AppendHeader(ByVal device As HP23, ByVal FileName As String, ByVal Writer As StreamWriter, ByVal BatchNumber As Integer, ByVal Probe As Integer)
        Dim machfaktor As String

        Try
            ' Geräteinfo speicher
            Writer.WriteLine("[#I]" & LNG("$200Gerätebeschreibung"))
            Writer.WriteLine(device.Properties.Description)
            Writer.WriteLine()

            Writer.WriteLine("[#P]" & LNG("$214Prozess"))
            ' A negative BatchNumber means interval logging. A value of zero or more selects a
            ' batch, whose name comes from the log settings.
            If BatchNumber < 0 Then
                Writer.WriteLine(LNG("$215Intervall Loggen"))
            Else
                Writer.WriteLine(device.LoggSettings.GetBatchName(BatchNumber))
            End If
            Writer.WriteLine()

            Writer.WriteLine("[#S]" & LNG("$201Geräte Info"))
            Writer.WriteLine(LNG("$202Version") & " = " & device.Measure.Version)
            Writer.WriteLine(LNG("$203Serienummmer") & " = " & device.Measure.Serialnumber)
            Writer.WriteLine(LNG("$204Dateiname") & " = " & FileName)

            ' The interval line and the probe version/serial line are written only for interval
            ' logging, so a batch header has neither of them.
            If BatchNumber < 0 Then
                Writer.WriteLine(LNG("$205Intervall") & " = " & device.LoggSettings.Intervall.ToString())
            End If
            If BatchNumber < 0 Then
                Writer.WriteLine(LNG("$213Fühler") & " = " & device.Measure.Probe(Probe).ProbeVersion & " / " & device.Measure.Probe(Probe).ProbeSerialnumber)
            End If
            Writer.WriteLine()

            '***** Feuchte = 1 *****
            If Probe = 0 And (device.LoggSettings.Probe1Humi Or BatchNumber >= 0) Then
                Writer.WriteLine("[#1]")
                Writer.WriteLine(LNG("$206Feuchte") & " = %" & device.Properties.UnitHumiString)
                ' Humidity uses the Alarm1 limits of the probe.
                If device.Properties.Probes(0).Alarm1Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(0).Alarm1Low.ToString())
                    Writer.WriteLine(LNG("$208Alarm oben") & " = " & device.Properties.Probes(0).Alarm1Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            If Probe = 1 And (device.LoggSettings.Probe2Humi Or BatchNumber >= 0) Then
                Writer.WriteLine("[#1]")
                Writer.WriteLine(LNG("$206Feuchte") & " = %" & device.Properties.UnitHumiString)
                If device.Properties.Probes(1).Alarm1Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(1).Alarm1Low.ToString())
                    Writer.WriteLine(LNG("$208Alarm oben") & " = " & device.Properties.Probes(1).Alarm1Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            '***** Temperatur = 2 *****
            If Probe = 0 And (device.LoggSettings.Probe1Temp Or BatchNumber >= 0) Then
                Writer.WriteLine("[#2]")
                Writer.WriteLine(LNG("$209Temperatur") & " = " & device.Measure.Probe(0).TempUnit)
                If device.Properties.Probes(0).Alarm2Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(0).Alarm2Low.ToString())
                    Writer.WriteLine(LNG("$208Alarn oben") & " = " & device.Properties.Probes(0).Alarm2Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            If Probe = 1 And (device.LoggSettings.Probe2Temp Or BatchNumber >= 0) Then
                Writer.WriteLine("[#2]")
                Writer.WriteLine(LNG("$209Temperatur") & " = " & device.Measure.Probe(1).TempUnit)
                If device.Properties.Probes(1).Alarm2Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(1).Alarm2Low.ToString())
                    Writer.WriteLine(LNG("$208Alarn oben") & " = " & device.Properties.Probes(1).Alarm2Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            '***** Berechant = 3 *****
            If Probe = 0 And (device.LoggSettings.Probe1Calc And BatchNumber < 0) Then
                Writer.WriteLine("[#3]")
                ' The label is read from the language file's form.HP23 section under a six-digit
                ' key of 110 plus the calculation enum value. A calculation value of 3 reads key
                ' "000113". The label stays in machfaktor and is reused for the headline column.
                machfaktor = Var.INI.ReadLanguageFile("[form.HP23]", Format(110 + CInt(device.Properties.Probes(0).Calculation), "000000"))
                Writer.WriteLine(machfaktor & " = " & device.Measure.Probe(0).CalcUnit)
                If device.Properties.Probes(0).Alarm2Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(0).Alarm3Low.ToString())
                    Writer.WriteLine(LNG("$208Alarn oben") & " = " & device.Properties.Probes(0).Alarm3Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            If Probe = 1 And (device.LoggSettings.Probe2Calc And BatchNumber < 0) Then
                Writer.WriteLine("[#3]")
                machfaktor = Var.INI.ReadLanguageFile("[form.HP23]", Format(110 + CInt(device.Properties.Probes(1).Calculation), "000000"))
                Writer.WriteLine(machfaktor & " = " & device.Measure.Probe(1).CalcUnit)
                If device.Properties.Probes(1).Alarm2Enable Then
                    Writer.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Probes(1).Alarm3Low.ToString())
                    Writer.WriteLine(LNG("$208Alarn oben") & " = " & device.Properties.Probes(1).Alarm3Hi.ToString())
                Else
                    Writer.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    Writer.WriteLine(LNG("$208Alarm oben") & " = -.-")
                End If
                Writer.WriteLine()
            End If

            '***** Tabellenüberschrift *****
            Writer.WriteLine("[#H]")
            Dim ColHeadline As String = LNG("$210Datum") & vbTab & LNG("$211Zeit")
            ' And binds tighter than Or, so in batch mode this adds the humidity column for either
            ' probe. The Probe 1 checks below hold only outside batch mode, so a batch headline gets
            ' exactly one humidity and one temperature column, matching AppendBatchData. Column
            ' order here must match the value order of the data lines.
            If Probe = 0 And device.LoggSettings.Probe1Humi Or BatchNumber >= 0 Then ColHeadline &= vbTab & LNG("$206Feuchte")
            If Probe = 1 And device.LoggSettings.Probe2Humi And BatchNumber < 0 Then ColHeadline &= vbTab & LNG("$206Feuchte")
            If Probe = 0 And device.LoggSettings.Probe1Temp Or BatchNumber >= 0 Then ColHeadline &= vbTab & LNG("$209Temperatur")
            If Probe = 1 And device.LoggSettings.Probe2Temp And BatchNumber < 0 Then ColHeadline &= vbTab & LNG("$209Temperatur")
            ' machfaktor holds the label read in the matching calculation block above, which runs
            ' under the same condition.
            If Probe = 0 And device.LoggSettings.Probe1Calc And BatchNumber < 0 Then ColHeadline &= vbTab & machfaktor
            If Probe = 1 And device.LoggSettings.Probe2Calc And BatchNumber < 0 Then ColHeadline &= vbTab & machfaktor
            Writer.WriteLine(ColHeadline)
            Writer.WriteLine()
            ' Data lines written by AppendData or AppendBatchData follow this marker directly.
            Writer.WriteLine("[#D]")
        Catch ex As Exception
            ' A failure is only logged, so the lines written before it remain in the file as an
            ' incomplete header.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one tab-separated line per batch entry: short date and long time (both in the current
    ''' culture's format), then humidity and temperature with two decimals, so 45.678 becomes
    ''' "45.68". A NaN value is written as "--.-" to keep the column count fixed. The order matches
    ''' the batch headline from AppendHeader.
    ''' </summary>
    Private Sub AppendBatchData(ByRef sw As StreamWriter)
        Dim Line As String

        Try
            For Each Log As HP23.DeviceBatchFile.LoggEntry In Device.BatchFile.LoggData
                Line = Format$(Log.Time, "Short Date")
                Line &= vbTab
                Line &= Format$(Log.Time, "Long Time")
                Line &= vbTab
                If Single.IsNaN(Log.Humi) Then
                    Line &= "--.-"
                Else
                    Line &= Format$(Log.Humi, "0.00")
                End If

                Line &= vbTab
                If Single.IsNaN(Log.Temp) Then
                    Line &= "--.-"
                Else
                    Line &= Format$(Log.Temp, "0.00")
                End If

                sw.WriteLine(Line)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the interval log for one probe as tab-separated lines. It includes only the
    ''' quantities enabled for that probe, in the order humidity, temperature, calculated value,
    ''' which is the order of the headline columns.
    ''' </summary>
    Private Shared Sub AppendData(ByVal device As HP23, ByVal sw As StreamWriter, ByVal Probe As Integer)
        Dim Line As String
        Dim PosHumi1 As Integer
        Dim PosTemp1 As Integer
        Dim PosCalc1 As Integer
        Dim PosHumi2 As Integer
        Dim PosTemp2 As Integer
        Dim PosCalc2 As Integer
        Try
            ' Each entry's Values array packs the enabled quantities of both probes in the fixed
            ' order Humi1, Temp1, Calc1, Humi2, Temp2, Calc2, and each enabled one takes the next
            ' index. Example: with Probe1Humi off and Probe1Temp, Probe1Calc and Probe2Humi on,
            ' PosHumi1 = -1, PosTemp1 = 0, PosCalc1 = 1 and PosHumi2 = 2. A disabled quantity
            ' repeats the previous index, but that index is never read, because each read below is
            ' guarded by the same flag.
            If device.LoggSettings.Probe1Humi = True Then PosHumi1 = 0 Else PosHumi1 = -1
            If device.LoggSettings.Probe1Temp = True Then
                PosTemp1 = PosHumi1 + 1
            Else
                PosTemp1 = PosHumi1
            End If
            If device.LoggSettings.Probe1Calc = True Then
                PosCalc1 = PosTemp1 + 1
            Else
                PosCalc1 = PosTemp1
            End If
            If device.LoggSettings.Probe2Humi = True Then
                PosHumi2 = PosCalc1 + 1
            Else
                PosHumi2 = PosCalc1
            End If
            If device.LoggSettings.Probe2Temp = True Then
                PosTemp2 = PosHumi2 + 1
            Else
                PosTemp2 = PosHumi2
            End If
            If device.LoggSettings.Probe2Calc = True Then
                PosCalc2 = PosTemp2 + 1
            Else
                PosCalc2 = PosTemp2
            End If
            For Each Log As HP23.DeviceLogFile.LoggEntry In device.LoggFile.LoggData
                Line = Format$(Log.Time, "Short Date")
                Line &= vbTab
                Line &= Format$(Log.Time, "Long Time")

                '***** Probe 1 *****

                If Probe = 0 And device.LoggSettings.Probe1Humi = True Then
                    Line &= vbTab
                    ' A NaN value becomes "--.-"; any other value is formatted with two decimals.
                    If Single.IsNaN(Log.Values(PosHumi1)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosHumi1), "0.00")
                    End If
                End If

                '***** Probe 2 *****
                If Probe = 1 And device.LoggSettings.Probe2Humi = True Then
                    Line &= vbTab
                    If Single.IsNaN(Log.Values(PosHumi2)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosHumi2), "0.00")
                    End If
                End If

                '***** Probe 1 *****
                If Probe = 0 And device.LoggSettings.Probe1Temp = True Then
                    Line &= vbTab
                    If Single.IsNaN(Log.Values(PosTemp1)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosTemp1), "0.00")
                    End If
                End If

                '***** Probe 2 *****
                If Probe = 1 And device.LoggSettings.Probe2Temp = True Then
                    Line &= vbTab
                    If Single.IsNaN(Log.Values(PosTemp2)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosTemp2), "0.00")
                    End If
                End If

                '***** Probe 1 *****
                If Probe = 0 And device.LoggSettings.Probe1Calc = True Then
                    Line &= vbTab
                    If Single.IsNaN(Log.Values(PosCalc1)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosCalc1), "0.00")
                    End If
                End If

                '***** Probe 2 *****
                If Probe = 1 And device.LoggSettings.Probe2Calc = True Then
                    Line &= vbTab
                    If Single.IsNaN(Log.Values(PosCalc2)) Then
                        Line &= "--.-"
                    Else
                        Line &= Format$(Log.Values(PosCalc2), "0.00")
                    End If
                End If

                sw.WriteLine(Line)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Binary Dateien"

    ''' <summary>
    ''' Writes one 21-byte record per batch entry. Bytes 0-3 hold the timestamp, 4-7 humidity and
    ''' 8-11 temperature as Single, bytes 16-18 hold one flag per quantity, and bytes 19-20 hold the
    ''' checksum. Bytes 12-15 are never written here and stay zero, and flag 18 is always 3, because
    ''' batch entries have no calculated value.
    ''' </summary>
    Private Sub AppendBinBatchData(ByVal MemStream As MemoryStream)
        Dim BinData(20) As Byte
        Dim crc As Integer
        Try
            For Each Log In Device.BatchFile.LoggData
                ' The timestamp counts whole 5-second steps from the reference date using integer
                ' division, so 67 seconds after it gives 67 \ 5 = 13. DateDiff returns a Long, so
                ' GetBytes yields eight bytes, of which the first four are copied. On a
                ' little-endian machine these are the low-order bytes.
                Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, New Date(2000, 1, 1), Log.Time) \ 5), BinData, 4)
                Array.Copy(BitConverter.GetBytes(Log.Humi), 0, BinData, 4, 4)
                BinData(16) = 0
                ' A flag byte is 0 for a usable value and 3 when the value is NaN. The NaN bytes
                ' are still written into the value field.
                If Single.IsNaN(Log.Humi) Then BinData(16) = 3
                Array.Copy(BitConverter.GetBytes(Log.Temp), 0, BinData, 8, 4)
                BinData(17) = 0
                If Single.IsNaN(Log.Temp) Then BinData(17) = 3
                BinData(18) = 3
                ' The value returned by Protocol.CRC16 over the first 19 bytes is stored low byte
                ' first in bytes 19 and 20, so 0x1234 is stored as 0x34, 0x12.
                crc = Protocol.CRC16(BinData, 19)
                BinData(19) = CByte(crc Mod 256)
                BinData(20) = CByte(crc \ 256)

                ' Records are appended back to back with no separator.
                MemStream.Write(BinData, 0, 21)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Converts a calculated value of the given probe into a metric unit. The formula depends on
    ''' the unit GetCalcUnit reports for the probe's calculation, and any other unit returns Value
    ''' unchanged. The unit tests are independent Ifs, and at most one of them can match. If an
    ''' exception occurs before retVal is assigned, the function returns 0.
    ''' </summary>
    Private Shared Function GetMetricCalcValue(ByVal device As HP23, ByVal Value As Single, ByVal Probe As Integer) As Single
        Dim calculation As HP23.ProbeSettings.eCalculation
        Dim retVal As Single
        Try
            calculation = device.Properties.Probes(Probe).Calculation
            retVal = Value

            ' Temp = °F convert to °C
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_F Then
                ' Example: 212 gives (212 - 32) / 1.8 = 100.
                retVal = CSng((Value - 32) / 1.8)

            End If
            ' Press = inHg convert to hPa (1 inHg = 33.8638 hPa)
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_InHG Then
                ' Example: 29.92 gives about 1013.2.
                retVal = CSng(Value * 33.8638)
            End If

            ' Press = psi convert to hPa
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_PSI Then
                '1 PSI = 0.06895 bar = 1hPa * 100 / 0.06895 = 0.0145037
                retVal = CSng(Value / 0.0145037)
            End If

            '-------- wet ----------
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_BTUlb Then
                ' Example: 50 gives (50 - 7.68) / 0.4299, about 98.44.
                retVal = CSng(((Value - 7.68) / 0.4299))
            End If

            'PPM ----------
            'PPM to g/m3
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_grft3 Then
                ' Example: 4.37 gives 10.
                retVal = CSng((Value / 0.437))
            End If

            ' GPP to g/m3
            If GetCalcUnit(device, calculation) = HP23.HP23Properties.eUnit.UNIT_grlb Then
                ' Example: 70 gives 10. The 7.0F literal keeps the division in Single.
                retVal = Value / 7.0F
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Writes the interval log for one probe as 21-byte records, in the same layout as
    ''' AppendBinBatchData but with the calculated value in bytes 12-15. A temperature in °F is
    ''' converted to °C, and a calculated value goes through GetMetricCalcValue before being stored.
    ''' Any Probe other than 0 exports the second probe.
    ''' </summary>
    Private Shared Sub AppendBinData(ByVal device As HP23, ByVal MemStream As MemoryStream, ByVal Probe As Integer)
        Dim BinData(20) As Byte
        Dim crc As Integer
        Dim value As Single

        Dim PosHumi1 As Integer
        Dim PosTemp1 As Integer
        Dim PosCalc1 As Integer
        Dim PosHumi2 As Integer
        Dim PosTemp2 As Integer
        Dim PosCalc2 As Integer
        Try
            ' Indices are computed exactly as in AppendData, because both read the same packed
            ' Values array.
            If device.LoggSettings.Probe1Humi = True Then PosHumi1 = 0 Else PosHumi1 = -1
            If device.LoggSettings.Probe1Temp = True Then
                PosTemp1 = PosHumi1 + 1
            Else
                PosTemp1 = PosHumi1
            End If
            If device.LoggSettings.Probe1Calc = True Then
                PosCalc1 = PosTemp1 + 1
            Else
                PosCalc1 = PosTemp1
            End If
            If device.LoggSettings.Probe2Humi = True Then
                PosHumi2 = PosCalc1 + 1
            Else
                PosHumi2 = PosCalc1
            End If
            If device.LoggSettings.Probe2Temp = True Then
                PosTemp2 = PosHumi2 + 1
            Else
                PosTemp2 = PosHumi2
            End If
            If device.LoggSettings.Probe2Calc = True Then
                PosCalc2 = PosTemp2 + 1
            Else
                PosCalc2 = PosTemp2
            End If
            For Each Log In device.LoggFile.LoggData
                '***** RO-MessTimeStamp *****
                Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, New Date(2000, 1, 1), Log.Time) \ 5), BinData, 4)

                '***** Set Humi 1 *****
                If Probe = 0 Then
                    ' When the quantity is not logged for this probe, only its flag byte is set to
                    ' 3.
                    If device.LoggSettings.Probe1Humi Then
                        Array.Copy(BitConverter.GetBytes(Log.Values(PosHumi1)), 0, BinData, 4, 4)
                        BinData(16) = 0
                        If Single.IsNaN(Log.Values(PosHumi1)) Then BinData(16) = 3
                    Else
                        BinData(16) = 3
                    End If
                Else
                    '***** Set Humi 2 *****
                    If device.LoggSettings.Probe2Humi Then
                        Array.Copy(BitConverter.GetBytes(Log.Values(PosHumi2)), 0, BinData, 4, 4)
                        BinData(16) = 0
                        If Single.IsNaN(Log.Values(PosHumi2)) Then BinData(16) = 3
                    Else
                        BinData(16) = 3
                    End If

                End If

                ' ***** Set Temp 1 *****
                If Probe = 0 Then
                    If device.LoggSettings.Probe1Temp Then
                        value = Log.Values(PosTemp1)
                        ' The test uses the device-wide UnitTemp setting, so 68 °F is stored as
                        ' 20.
                        If device.Properties.UnitTemp = HP23.HP23Properties.eUnit.UNIT_F Then value = CSng(((value - 32) / 1.8))

                        Array.Copy(BitConverter.GetBytes(value), 0, BinData, 8, 4)
                        BinData(17) = 0
                        ' The NaN test uses the raw logged value. NaN stays NaN through the
                        ' conversion, so the flag still matches the stored bytes.
                        If Single.IsNaN(Log.Values(PosTemp1)) Then BinData(17) = 3
                    Else
                        BinData(17) = 3
                    End If
                Else
                    '***** Set Temp 2 *****
                    If device.LoggSettings.Probe2Temp Then
                        value = Log.Values(PosTemp2)
                        If device.Properties.UnitTemp = HP23.HP23Properties.eUnit.UNIT_F Then value = CSng(((value - 32) / 1.8))
                        Array.Copy(BitConverter.GetBytes(value), 0, BinData, 8, 4)
                        BinData(17) = 0
                        If Single.IsNaN(Log.Values(PosTemp2)) Then BinData(17) = 3
                    Else
                        BinData(17) = 3
                    End If
                End If

                If Probe = 0 Then
                    If device.LoggSettings.Probe1Calc Then
                        ' The probe index is passed explicitly, so that probe's own calculation
                        ' setting picks the conversion.
                        value = GetMetricCalcValue(device, Log.Values(PosCalc1), 0)
                        Array.Copy(BitConverter.GetBytes(value), 0, BinData, 12, 4)
                        BinData(18) = 0
                        If Single.IsNaN(Log.Values(PosCalc1)) Then BinData(18) = 3
                    Else
                        BinData(18) = 3
                    End If
                Else
                    If device.LoggSettings.Probe2Calc Then
                        value = GetMetricCalcValue(device, Log.Values(PosCalc2), 1)
                        Array.Copy(BitConverter.GetBytes(value), 0, BinData, 12, 4)
                        BinData(18) = 0
                        If Single.IsNaN(Log.Values(PosCalc2)) Then BinData(18) = 3
                    Else
                        BinData(18) = 3
                    End If
                End If
                ' The checksum and the write follow the same layout as the batch records.
                crc = Protocol.CRC16(BinData, 19)
                BinData(19) = CByte(crc Mod 256)
                BinData(20) = CByte(crc \ 256)

                MemStream.Write(BinData, 0, 21)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Menue"
    ''' <summary>
    ''' The two format items act as a radio pair: choosing one stores the format in the HW4 settings
    ''' and unchecks the other.
    ''' </summary>
    Private Sub tsmTextFile_Click(sender As Object, e As EventArgs) Handles tsmTextFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = IniFile.StrHW4ufo.eFileFormat.Text
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    Private Sub tsmBinaryFile_Click(sender As Object, e As EventArgs) Handles tsmBinaryFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = IniFile.StrHW4ufo.eFileFormat.Binary
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    ''' <summary>
    ''' Loads log settings from a chosen file into Device.LoggSettings. On success the binding
    ''' source is pointed at the settings object again and refreshed, so the bound controls show the
    ''' loaded values. ResetBindings(False) signals changed values, not a changed schema. Either
    ''' way, the status text shows whether logging is running, together with OK or the file-error
    ''' text.
    ''' </summary>
    Private Sub OeffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim openFile As New OpenFileDialog

        Try
            Dim sFilter As String
            sFilter = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"

            openFile.Title = LNG("$082Datei öffnen")
            openFile.Filter = sFilter
            openFile.InitialDirectory = Var.INI.StrHW4Set.sDefaultPathSYSFile

            If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Filename As String = openFile.FileName

                If DeviceBase.LoadFromXML(Filename, Device.LoggSettings) = True Then
                    DeviceLogSettingsBindingSource.DataSource = Device.LoggSettings
                    DeviceLogSettingsBindingSource.ResetBindings(False)
                    UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
                Else
                    UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$007Fehler in der Datei"))
                End If
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current log settings to the chosen file through DeviceBase.SaveToXML. A cancelled
    ''' dialog writes nothing.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim saveFile As New SaveFileDialog
        Try

            Dim sFilter As String
            sFilter = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"

            saveFile.Title = LNG("$083Datei speichern")
            saveFile.Filter = sFilter
            saveFile.InitialDirectory = Var.INI.StrHW4Set.sDefaultPathSYSFile

            If saveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Filename As String = saveFile.FileName

                DeviceBase.SaveToXML(Filename, Device.LoggSettings)
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        ' Setting DialogResult before Close means a caller using ShowDialog sees the form as
        ' cancelled.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Misc"
    ''' <summary>
    ''' Creates a protocol file through GenerateProtocoll when either the open flag or the keep flag
    ''' is set. With the open flag, the file is shown in a non-modal viewer owned by the main form.
    ''' Without the keep flag, the file is deleted again after a one-second pause.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim Filename As String
        Dim FI As FileInfo
        Try
            If Var.INI.StrHW4Set.bNewUnitProcollOpen = True Or Var.INI.StrHW4Set.bNewUnitProcoll = True Then
                Filename = GenerateProtocoll()
                If Var.INI.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim frmSTF As New frmShowTextFile(Filename)
                    frmSTF.Show()
                    frmSTF.Owner = frmMain.GetMainRef
                End If
                If Var.INI.StrHW4Set.bNewUnitProcoll = False Then
                    System.Threading.Thread.Sleep(1000)
                    FI = New FileInfo(Filename)
                    ' Attributes are reset to Normal first, because File.Delete fails on a
                    ' read-only file. File.Delete does nothing if the file no longer exists.
                    If FI.Exists = True Then FI.Attributes = FileAttributes.Normal
                    File.Delete(Filename)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
