' Shows the acquired humidity and temperature adjustment points in list views and converts raw
' sensor humidity into displayed humidity using the device's A1, A2 and TK correction terms. It
' also recovers a raw humidity from a displayed one, and a humidity from a dew or frost point, by
' stepwise search. Writes are gated behind the device's write-protection password, and PDF
' adjustment reports are created under non-colliding file names. ShowHumiPoints and CalcRohwert
' both depend on CalcHumi, which reads its correction functions from Device.SensorData. Most
' methods log exceptions via Var.Event_Logg and swallow them, so a failing function returns its
' type's default value.
Option Strict On
Option Explicit On 

Imports IxlaVia
Imports System.Text.RegularExpressions
Imports IxlaVia.HygroClip

Partial Public Class frmAdjust2
    Inherits MyBaseForm

#Region "Member"

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Rebuilds the humidity list from Device.SensorData. With no acquired values, a placeholder
    ''' text box is brought to the front. Otherwise each point gets one row with its 1-based index,
    ''' its nominal value and its corrected measured value.
    ''' </summary>
    Protected Sub ShowHumiPoints()
        Try

            lwHumi.BeginUpdate()
            lwHumi.Items.Clear()

            ' Nine line breaks precede the message so it appears lower in the text box rather than
            ' on its first line.
            If Device.SensorData.AquireCount = 0 Then
                'Keine Messwerte erfassst
                txbNoValuesHumi.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & LNG("$100keine Messwerte erfasst")
                txbNoValuesHumi.BringToFront()

                lblHumiAquire.Visible = False
                lblHumiAquire2.Visible = False
            Else
                ' At most 100 rows (indices 0 to 99) are built. Each index is also checked against
                ' all three arrays, so a count larger than the arrays yields fewer rows instead of
                ' an index error. For example, AquireCount 5 gives i = 0..4.
                For i As Integer = 0 To Math.Min(CInt(Device.SensorData.AquireCount - 1), 99)
                    'Sollwerte anzeigen
                    If i < Device.SensorData.NominalValues.Length And i < Device.SensorData.RawValues.Length And i < Device.SensorData.TemperatureValues.Length Then

                        Dim lvi As New ListViewItem(CStr(i + 1))
                        ' In aw units, nominal values are stored in 1/10000 and CalcHumi's percent
                        ' result is divided by 100, so nominal 7530 shows as 0.7530. Otherwise the
                        ' nominal value is in 1/100 percent, so 7530 shows as 75.30.
                        If IsAwUnit Then
                            lvi.SubItems.Add(Format(Device.SensorData.NominalValues(i) / 10000.0, "0.0000") & DirectCast(Device, DeviceBase).Measure.Probe(0).HumiUnit)
                            lvi.SubItems.Add(Format(CalcHumi(Device.SensorData.RawValues(i), Device.SensorData.TemperatureValues(i)) / 100.0F, "0.0000") & DirectCast(Device, DeviceBase).Measure.Probe(0).HumiUnit)
                        Else
                            lvi.SubItems.Add(Format(Device.SensorData.NominalValues(i) / 100.0, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).HumiUnit)
                            lvi.SubItems.Add(Format(CalcHumi(Device.SensorData.RawValues(i), Device.SensorData.TemperatureValues(i)), "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).HumiUnit)
                        End If

                        lwHumi.Items.Add(lvi)
                    End If
                Next
                lwHumi.BringToFront()
                lwHumi.EnsureVisible(lwHumi.Items.Count - 1)

                lblHumiAquire.Visible = True
                lblHumiAquire2.Visible = True

            End If

            lwHumi.EndUpdate()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Trims the input and accepts an optional minus sign, then digits, then optionally a dot or
    ''' comma followed by digits. For example, "-12,5" matches, while "12." and ".5" do not. If an
    ''' exception is logged, for example on Nothing input, the result is False.
    ''' </summary>
    Public Shared Function CheckFloat(ByVal Konst As String) As Boolean
        Try

            Return Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Same as CheckFloat, plus an optional exponent of one or two digits with an optional sign.
    ''' "1.5e-3" matches, but "1e123" does not.
    ''' </summary>
    Public Shared Function CheckFloat2(ByVal Konst As String) As Boolean
        Try

            Return Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?([eE][-\+]?[\d]{1,2})?$")

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Shows up to two temperature reference points from TempAquire. A count of 0 or above 2 shows
    ''' the placeholder and resets the count to 0, so later calls also show the placeholder until
    ''' new points are acquired. Count 1 shows row 1, and count 2 shows rows 1 and 2.
    ''' </summary>
    Protected Overridable Sub ShowTempPoints()
        Try
            If TempAquire.AquireCount = 0 Or TempAquire.AquireCount > 2 Then
                'Keine Messwerte erfassst
                txbNoValuesTemp.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & LNG("$100keine Messwerte erfasst")
                txbNoValuesTemp.BringToFront()

                lblTempAquire.Visible = False
                lblTempAquire2.Visible = False
                TempAquire.AquireCount = 0
            Else
                lblTempAquire.Visible = True
                lblTempAquire2.Visible = True
                ' The "d" format gives the short date pattern of the current culture.
                lblTempAquire2.Text = Format(TempAquire.AquireDate, "d")
                lwTemp.BeginUpdate()
                lwTemp.BringToFront()
                lwTemp.Items.Clear()

                If TempAquire.AquireCount >= 1 Then
                    Dim lvi As New ListViewItem("1")
                    lvi.SubItems.Add(Format(TempAquire.RefValue1, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).TempUnit)
                    lvi.SubItems.Add(Format(TempAquire.NominalValue1, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).TempUnit)

                    lwTemp.Items.Add(lvi)
                End If

                If TempAquire.AquireCount = 2 Then
                    Dim lvi As New ListViewItem("2")
                    lvi.SubItems.Add(Format(TempAquire.RefValue2, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).TempUnit)
                    lvi.SubItems.Add(Format(TempAquire.NominalValue2, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).TempUnit)

                    lwTemp.Items.Add(lvi)
                End If

                lwTemp.EndUpdate()

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Inverts CalcHumi at a fixed 2000 (20.00 °C) by fixed-point iteration. Each of the six passes
    ''' adds the remaining gap between the target and the corrected value of the current raw guess.
    ''' The first pass adds zero because Humi1 starts equal to humi, so five passes actually
    ''' correct. RawH is multiplied by 100 because CalcHumi expects 1/100 percent.
    ''' </summary>
    Private Function CalcRohwert(ByVal humi As Single) As Single
        Try
            Dim RawH As Single = humi
            Dim Humi1 As Single = humi

            For i As Integer = 0 To 5
                RawH += (humi - Humi1)
                Humi1 = CalcHumi(CInt(RawH * 100.0F), 2000)
            Next

            Return RawH

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Rechnet die Luftfeuchte eines Sensor-Rohwerts in die angezeigte Luftfeuchte um.
    ''' </summary>
    ''' <param name="HumiShort">Der Softwareseitig umgerechnete Rohwert der Luftfeuchte.</param>
    ''' <param name="TempShort">Der Softwareseitig umgerechnete Temperaturwert in 1/100 C°.</param>
    Public Function CalcHumi(ByVal HumiShort As Integer, ByVal TempShort As Integer) _
    As Single
        Dim AngezeigteLuftfeuchte As Single
        Dim RohLuftFeuchte As Single
        Dim IstTemperaturInDegreeC As Single
        Dim luftFeuchteA1 As Single
        Dim luftFeuchteA2 As Single
        Dim luftFeuchteTK As Single

        ' Die Luftfeuchte wird in Prozent und die Temperatur in Grad Celsius angegeben.
        RohLuftFeuchte = CSng(HumiShort / 100.0)
        IstTemperaturInDegreeC = CSng(TempShort / 100.0)

        ' Die Werte gelangen bereits umgerechnet hierher! (In  °C bzw. %).
        luftFeuchteA1 = Device.SensorData.CalcA1(RohLuftFeuchte)
        luftFeuchteA2 = Device.SensorData.CalcA2(RohLuftFeuchte + luftFeuchteA1)
        luftFeuchteTK = Device.SensorData.CalcTK(RohLuftFeuchte + luftFeuchteA2 + luftFeuchteA1, IstTemperaturInDegreeC)
        AngezeigteLuftfeuchte = RohLuftFeuchte + luftFeuchteA1 + luftFeuchteA2 + luftFeuchteTK

        Return AngezeigteLuftfeuchte

    End Function

    ''' <summary>
    ''' Iteriert die übergebenen Temperatur- und Luftfeuchtewerte zu einem Taupunkt.
    ''' </summary>
    Public Shared Function DpToHumi(ByVal TempValue As Single, ByVal DpValue As Single) As Single
        ' Searches for the humidity whose dew point at the given temperature equals Dp. A coarse
        ' search climbs in 1% steps until the dew point exceeds Dp, then a fine search steps down
        ' until the dew point falls below it. For example, if 43% first exceeds Dp, the fine
        ' search walks 42.9999, 42.9998 and so on. The result is therefore the first value just
        ' under the exact humidity.
        Try
            Dim Temp As Single = TempValue
            Dim Dp As Single = DpValue
            Dim iHumi As Single = 0.0F
            Dim iDewPoint As Single

            Do
                iHumi += 1.0F
                iDewPoint = Calc.DewPoint(iHumi, Temp)
            Loop While (iDewPoint <= Dp)

            Dim Step_Renamed As Single = 0.0001F
            Dim count As Integer = 0

            Do
                iHumi -= Step_Renamed
                iDewPoint = Calc.DewPoint(iHumi, Temp)

                ' The thresholds are checked from coarse to fine, so the last matching one wins.
                ' At 0.005, for example, the step becomes 0.0000001, which keeps small humidities
                ' from being overshot into negative values.
                If (iHumi < 0.1) Then
                    Step_Renamed = 0.00001F
                End If
                If (iHumi < 0.01) Then
                    Step_Renamed = 0.000001F
                End If
                If (iHumi < 0.001) Then
                    Step_Renamed = 0.0000001F
                End If
                If (iHumi < 0.0001) Then
                    Step_Renamed = 0.00000001F
                End If
                If (iHumi < 0.00001) Then
                    Step_Renamed = 0.000000001F
                End If

                count += 1
            Loop While Dp <= iDewPoint

            Return iHumi

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Iteriert die übergebenen Temperatur- und Luftfeuchtewerte zu einem Frostpunkt.
    ''' </summary>
    Public Shared Function FpToHumi(ByVal TempValue As Single, ByVal FpValue As Single) As Single
        ' Uses the same two-stage search as DpToHumi, but against Calc.FrostPoint, so it returns
        ' the humidity whose frost point at the given temperature just falls below FpValue.
        Try
            Dim Temp As Single = TempValue
            Dim Dp As Single = FpValue
            Dim iHumi As Single = 0.0F
            Dim iDewPoint As Single

            Do
                iHumi += 1
                iDewPoint = Calc.FrostPoint(iHumi, Temp)
            Loop While (iDewPoint <= Dp)

            Dim Step_Renamed As Single = 0.0001F

            Do
                iHumi -= Step_Renamed
                iDewPoint = Calc.FrostPoint(iHumi, Temp)

                If (iHumi < 0.1) Then
                    Step_Renamed = 0.00001F
                End If
                If (iHumi < 0.01) Then
                    Step_Renamed = 0.000001F
                End If
                If (iHumi < 0.001) Then
                    Step_Renamed = 0.0000001F
                End If
                If (iHumi < 0.0001) Then
                    Step_Renamed = 0.00000001F
                End If
                If (iHumi < 0.00001) Then
                    Step_Renamed = 0.000000001F
                End If

            Loop While Dp <= iDewPoint


            Return iHumi

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Prüft ob das Gerät sich im Fall eines vorhandenen Schreibschutzes überhaupt einschreiben lässt.
    ''' </summary>
    ''' <remarks>Wird durch das durch die Benutzerabfrage erfragte korrekte Passwort für den Schreibschutz 'entsperrt'</remarks>
    Protected Function CheckWriteProtection() As Boolean
        ' Returns True at once when the device is not write protected or the password was already
        ' entered, since PasswordEntered persists on the form. Otherwise it prompts. A correct
        ' password sets PasswordEntered so later calls skip the prompt, while a wrong one shows a
        ' status message and returns False.
        Try
            If PasswordEntered = False And Device.StatusInfo.WriteProtect Then
                Dim tpassw As String = ProtectionInputBox.InputBox(LNG("$102Passwort eingeben"), LNG("$103Geräte Schreibschutz"), 8, False)  ' Evt Passwort eingeben?
                ' With empty input the function shows no message and ends with its default result,
                ' False.
                If tpassw > "" Then
                    If tpassw = DevicePassword.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$104Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Stored temperatures are in 1/100 °C and are converted to °C, then to °F when IsFarenheit is
    ''' set. For example, 2500 becomes 25.00, or 77.00 in °F. An index beyond the array returns an
    ''' empty string.
    ''' </summary>
    Protected Function GetAquiredTemp(ByVal Index As Integer) As String
        Try
            If Index < Device.SensorData.TemperatureValues.Length Then
                Dim Temp As Single = CSng(Device.SensorData.TemperatureValues(Index) / 100.0)

                If IsFarenheit Then
                    Temp = CSng(Temp * 1.8 + 32)
                End If

                Return Format(Temp, "0.00") & DirectCast(Device, DeviceBase).Measure.Probe(0).TempUnit
            Else
                Return ""
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Creates a report only when at least one of the two INI flags is set. It uses default
    ''' ReportCreationOptions and passes True as the first argument, whereas
    ''' ShowKalibrationProtokoll passes False. bNewUnitProcoll records user event 264 with the file
    ''' name, and bNewUnitProcollOpen opens the PDF with its associated application.
    ''' </summary>
    Protected Sub CheckMakeAdjustProtokoll(ByVal IsHumi As Boolean)
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                Dim fileName As String = CreateProtocollFileName()

                Dim settings As New frmCalibReportSettings.ReportCreationOptions
                Dim content As String = CreateProtocollText(True, IsHumi, settings)
                Dim rpt As New PDFCalibrationReport(content)
                rpt.CreateTo(fileName)

                If IniFile.StrHW4Set.bNewUnitProcoll = True Then
                    Var.INI.WriteUserEvt(Now, 264, fileName)
                End If

                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    System.Diagnostics.Process.Start(fileName)
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pipeline as CheckMakeAdjustProtokoll but with the caller's report settings,
    ''' and always opens the resulting file.
    ''' </summary>
    Private Sub ShowKalibrationProtokoll(ByVal IsHumi As Boolean, ByVal settings As frmCalibReportSettings.ReportCreationOptions)
        Try
            Dim fileName As String = CreateProtocollFileName()

            Dim content As String = CreateProtocollText(False, IsHumi, settings)
            Dim rpt As New PDFCalibrationReport(content)
            rpt.CreateTo(fileName)

            System.Diagnostics.Process.Start(fileName)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds "&lt;serial&gt;_ADJ.pdf" in the default protocol folder and, while that name exists,
    ''' tries counters starting at 2. For example, SN_ADJ.pdf leads to SN_ADJ_2.pdf, then
    ''' SN_ADJ_3.pdf. No file is created here, so the name is free only until it is written.
    ''' </summary>
    Private Function CreateProtocollFileName() As String
        Dim path As String = IniFile.StrHW4Set.sDefaultPathProtokollFile
        Dim name As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_ADJ"
        Dim ext As String = ".pdf"

        Dim fileName As String = String.Format("{0}{1}", IO.Path.Combine(path, name), ext)
        Dim cnt As Integer = 1
        While IO.File.Exists(fileName)
            cnt += 1
            ' The placeholders put the counter before the extension, since index 2 is the counter
            ' and index 1 is ".pdf".
            fileName = String.Format("{0}_{2}{1}", IO.Path.Combine(path, name), ext, cnt)
        End While

        Return fileName
    End Function
#End Region

End Class
