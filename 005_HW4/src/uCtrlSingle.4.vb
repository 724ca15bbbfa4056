' Fills the rows of the LsVOnlineData list view with live readings of one device, taken from
' StrMyUnitDB, and shows or hides that device's alert labels. pikData is the entry point. It sets
' the alert labels, then walks probe rows 0 to 8 and relay rows 9 to 14, and for each column it
' picks what to write from that column's entry in HeaderKonfig. Value cells are passed to
' ShowValue1, ShowValue2 and ShowRelais, which write text into the shared DataItem rows and have
' LsVOnlineData.SetBackgroundColor colour the cell from its alert status. When the device is
' unavailable, clearOnlineDataRec blanks the rows; at the end, UpdateMonitoringInfo sets the row
' icons from the logging state.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Partial Public Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Zeige Value 1 des Sensors in einem Langformat an
    ''' </summary>
    ''' <param name="UnitIndex">Index des Gerätes auf das zugegriffen wird</param>
    ''' <param name="Probe">Sensor des gerätes</param>
    ''' <param name="SubItem">Spaltennummer, in der die Daten dargestellt werden</param>
    ''' <param name="Trend">Trend in der stelle des Sensors</param>
    Private Sub ShowValue1(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal SubItem As Integer, ByVal Trend As String)
        ' Only status VALID shows the formatted number with unit and trend. NOT_VISIBLE leaves
        ' the cell blank and every other status shows "---". The alert colour is set in all three
        ' cases.
        Try
            'Show Value

            If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Value = Command.eValueStatus.VALID Then
                ' The cell text is built as AutoFormat(Value1), then Value1Unit, then the trend
                ' suffix. For example, when pikData passes Trend " +" for a rising value, the
                ' suffix " +" follows the unit. When the trend option is off, pikData passes "",
                ' so only the number and unit appear.
                DataItem(Probe).SubItems(SubItem).Text = AutoFormat(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1) + StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Unit & Trend
            Else
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Value = Command.eValueStatus.NOT_VISIBLE Then
                    DataItem(Probe).SubItems(SubItem).Text = ""
                Else
                    DataItem(Probe).SubItems(SubItem).Text = "---"
                End If
            End If
            'Set Background color
            LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.AlertStatus, DataItem(Probe), SubItem, Color.White)
        Catch ex As Exception
            ' Exceptions, such as an out-of-range UnitIndex, Probe or SubItem, are logged and not
            ' rethrown. The caller's column loop therefore goes on with the next cell, and this
            ' cell keeps whatever was written before the failure.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Zeige Value 2 des Sensors in einem Langformat an
    ''' </summary>
    ''' <param name="UnitIndex">Index des Gerätes auf das zugegriffen wird</param>
    ''' <param name="Probe">Sensor des gerätes</param>
    ''' <param name="SubItem">Spaltennummer, in der die Daten dargestellt werden</param>
    ''' <param name="Trend">Trend in der stelle des Sensors</param>
    Private Sub ShowValue2(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal SubItem As Integer, ByVal Trend As String)
        ' Same three-way status handling as ShowValue1, but it reads Value2, Value2Unit and
        ' Value2Status. pikData uses it for the VALUE2 and TEMP columns, with the Value2 trend
        ' suffix.
        Try
            'Show Value
            If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Value = Command.eValueStatus.VALID Then
                ' Only status VALID produces a number here. Other statuses give an empty cell for
                ' NOT_VISIBLE and "---" for anything else, and the background colour is still set
                ' from Value2Status.AlertStatus afterwards.
                DataItem(Probe).SubItems(SubItem).Text = AutoFormat(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2) + StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Unit & Trend
            Else
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Value = Command.eValueStatus.NOT_VISIBLE Then
                    DataItem(Probe).SubItems(SubItem).Text = ""
                Else
                    DataItem(Probe).SubItems(SubItem).Text = "---"
                End If
            End If
            'Set Background color
            LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.AlertStatus, DataItem(Probe), SubItem, Color.White)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Zeit Relais des gerätes an.
    ''' </summary>
    ''' <param name="UnitIndex">Index des Gerätes auf das zugegriffen wird</param>
    ''' <param name="Relais">Nummer des in Frage stehenden Relais des Gerätes</param>
    ''' <param name="SubItem">Spaltennummer, in der die Daten dargestellt werden</param>
    Private Sub ShowRelais(ByVal UnitIndex As Integer, ByVal Relais As Integer, ByVal SubItem As Integer)
        ' The relay state defaults to "0" and only becomes "1" when the stored Value is exactly 1.
        ' Any other value, for example 2, is also shown as "0".
        Dim strValue As String
        strValue = "0"
        Try
            'Show Value
            If Not StrMyUnitDB(UnitIndex).MyData.Relais Is Nothing AndAlso StrMyUnitDB(UnitIndex).MyData.Relais.Length > Relais Then

                ' Reached only when the Relais array exists and has an element at this index. For
                ' example, with four relays, Relais 0 to 3 get here, while Relais 4 and 5 fall to
                ' the "---" branch.
                If StrMyUnitDB(UnitIndex).MyData.Relais(Relais).Value = 1 Then
                    strValue = "1"
                End If
                ' Relay rows sit after the nine probe rows, so relay 0 is DataItem(9) and relay 5
                ' is DataItem(14). pikData computes the same row as iProbe, passing iProbe - 9 as
                ' Relais.
                DataItem(9 + Relais).SubItems(SubItem).Text = strValue
                'Set Background color
                LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Relais(Relais).AlarmStatus, DataItem(9 + Relais), SubItem, Color.White)
            Else
                ' No background colour is set on this path. The cell keeps the white that pikData
                ' gave it just before the call.
                DataItem(9 + Relais).SubItems(SubItem).Text = "---"
            End If
        Catch ex As Exception
            ' Logged and swallowed, like the other helpers, so one bad relay cell does not stop
            ' the remaining columns.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Aktualisiert die Monitoring-Infos der Geräte.
    ''' </summary>
    ''' <param name="i">Index des Gerätes, das betrachtet werden soll.</param>
    Private Sub UpdateMonitoringInfo(ByVal i As Integer)
        ' Sets the row icons of the nine probe rows from the logging flags in IniFile.StrUnit(i).
        ' Nothing changes unless the first column is configured as ONLINE_RECORDING.
        Try
            ' Without probe data there is nothing to mark, so the icons of all rows stay as they
            ' were.
            If StrMyUnitDB(i).MyData.Probe Is Nothing Then Exit Sub

            ' Covers rows 0 to 8: the seven sensor rows, row 7 (which pikData treats as the
            ' digital-input row) and row 8 (the formula row). Relay rows 9 to 14 are not touched.
            For Probe As Int32 = 0 To 8
                If IniFile.StrUnit(i).ProbeIsLogging(Probe) Then
                    If HeaderKonfig(0) = eHeaderType.ONLINE_RECORDING Then
                        ' Image 0 marks a probe whose logging flag is set and image 3 one whose
                        ' flag is not set. When HeaderKonfig(0) is some other type, neither branch
                        ' changes ImageIndex.
                        DataItem(Probe).ImageIndex = 0
                    End If
                Else
                    If HeaderKonfig(0) = eHeaderType.ONLINE_RECORDING Then
                        DataItem(Probe).ImageIndex = 3
                    End If
                End If

            Next Probe


        Catch ex As Exception
            ' A failure, for example a probe index beyond ProbeIsLogging, is logged, and the icons
            ' already set stay in place.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Aktualisiert die Anzeige der Online-Seite, BasicPage und selfdefPage
    ''' </summary>
    ''' <param name="i">identifiziert das Gerät, mit dem die Events verknüpft sind.</param>
    Public Sub pikData(ByVal i As Int32)
        ' The three trend suffixes are held outside the probe loop and recomputed for each probe.
        ' Value1, Value2 and the calculated value can each show a different arrow.
        Dim Trend As String = ""
        Dim TrendVal2 As String = ""
        Dim TrendCalc As String = ""


        Try
            ' Guard clauses: nothing is drawn before the form has loaded, when IniFile.StrUnit's
            ' upper bound is below StrTrv_.iMem, or when the Probe array of StrMyUnitDB(myNumber)
            ' is missing.
            If FormLoad = False Then Exit Sub
            If UBound(IniFile.StrUnit) < StrTrv_.iMem Then Exit Sub
            If StrMyUnitDB(myNumber).MyData.Probe Is Nothing Then Exit Sub

            'Show Monitoring Info
            If IniFile.StrUnit(i).bAvailable Then
                'Device-Alert
                SetAlarmLabelTextColor(lblLowBattInfo, StrMyUnitDB(i).MyData.Alert.DeviceLowBattAlert, StrMyUnitDB(i).MyData.Alert.LowBattAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000058")
                ' Each alert label is driven by a device flag and its alert status, with its
                ' caption read from the language file under the given section and key.
                SetAlarmLabelTextColor(lblFlashAlertInfo, StrMyUnitDB(i).MyData.Alert.DeviceFlashAlert, StrMyUnitDB(i).MyData.Alert.FlashAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000057")
                ' The power-supply label follows the same pattern as the low-battery and flash
                ' labels above it.
                SetAlarmLabelTextColor(lblPowerSupplyInfo, StrMyUnitDB(i).MyData.Alert.DevicePowerSupplyAlert, StrMyUnitDB(i).MyData.Alert.PowerSupplyAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000059")

                'Simulator or Mode Info
                If StrMyUnitDB(i).MyData.DeviceID <> "C" Then
                    ' For devices whose DeviceID is "E" and whose DeviceType is below 60, the
                    ' humidity label takes its caption from the "[form.PF4]" section. Other
                    ' non-"C" devices use the simulator caption from the measure section, and both
                    ' cases pass the same humidity simulator flag and status.
                    If StrMyUnitDB(i).MyData.DeviceID = "E" And StrMyUnitDB(i).MyData.DeviceType < 60 Then
                        'Flash all Header
                        SetAlarmLabelTextColor(lblHumiSimInfo, StrMyUnitDB(i).MyData.Alert.DeviceHumiSimulator, StrMyUnitDB(i).MyData.Alert.HumiSimulatorAlertStatus, IniFile.Languagefile, "[form.PF4]", "000300")
                    Else
                        'Simulator
                        SetAlarmLabelTextColor(lblHumiSimInfo, StrMyUnitDB(i).MyData.Alert.DeviceHumiSimulator, StrMyUnitDB(i).MyData.Alert.HumiSimulatorAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000089")
                    End If
                    ' For non-"C" devices, the temperature simulator label has its own flag,
                    ' status and caption.
                    SetAlarmLabelTextColor(lblTempSimInfo, StrMyUnitDB(i).MyData.Alert.DeviceTempSimulator, StrMyUnitDB(i).MyData.Alert.TempSimulatorAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000090")
                Else
                    ' For DeviceID "C", one label shows both simulators: it is flagged when either
                    ' the humidity or the temperature simulator flag is set, and it uses the
                    ' humidity alert status.
                    SetAlarmLabelTextColor(lblHumiSimInfo, StrMyUnitDB(i).MyData.Alert.DeviceHumiSimulator Or StrMyUnitDB(i).MyData.Alert.DeviceTempSimulator, StrMyUnitDB(i).MyData.Alert.HumiSimulatorAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000095")
                    ' For "C" devices, the temperature label is still given the same caption key,
                    ' but with the flag False and no status.
                    SetAlarmLabelTextColor(lblTempSimInfo, False, Nothing, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000095")
                End If

                ' Sensor quality is reported with its own alert status. The heating and cleaning
                ' labels below pass Nothing as status, so only their flag decides how they look.
                SetAlarmLabelTextColor(lblSensorQualityInfo, StrMyUnitDB(i).MyData.Alert.DeviceSensorQuality, StrMyUnitDB(i).MyData.Alert.SensorQualityAlertStatus, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000091")
                SetAlarmLabelTextColor(lblHeatingInfo, StrMyUnitDB(i).MyData.Alert.IsHeating, Nothing, IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000092")
                ' The cleaning label uses key "000093" by default and "000094" for DeviceID "C".
                Dim CleaningSwitchText As String = "000093"
                ' Here the ID is compared with the character literal "C"c, while the earlier
                ' checks use the string "C".
                If StrMyUnitDB(i).MyData.DeviceID = "C"c Then
                    CleaningSwitchText = "000094"
                End If
                ' The cleaning caption key chosen just above is used here.
                SetAlarmLabelTextColor(lblCleaningInfo, StrMyUnitDB(i).MyData.Alert.IsCleaning, Nothing, IniFile.Languagefile, "[form.uCtrlSingle.measure]", CleaningSwitchText)

                ' The alert panel is sent behind other controls before it is shown, so it does not
                ' cover them.
                flpAlertInfo.SendToBack()
                flpAlertInfo.Visible = True
            Else
                ' For an unavailable device the whole alert panel is hidden, rather than each
                ' label being cleared.
                flpAlertInfo.Visible = False
            End If

            'MeasureValue
            LsVOnlineData.BeginUpdate()
            ' Probe rows 0 to 8 are filled first and relay rows 9 to 14 afterwards, so DataItem
            ' must hold at least 15 rows.
            For iProbe As Int32 = 0 To 8
                ' Availability is checked again on each pass. If the device is unavailable on the
                ' first pass, the else branch clears the list and leaves the method.
                If IniFile.StrUnit(i).bAvailable Then

                    ' This is an Exit Sub inside the Try. The Finally block still runs, so the
                    ' BeginUpdate just above is matched by EndUpdate.
                    If StrMyUnitDB(i).MyData.Probe Is Nothing Then Exit Sub

                    ' Each trend state maps to a suffix: NO_TREND gives blanks, TREND_DOWN gives "
                    ' -", TREND_UP gives " +" and TREND_STABLE gives " =". Any other state leaves
                    ' the suffix empty.
                    If IniFile.StrHW4Set.bTrendVisible Then
                        Trend = ""
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Trend = Command.eTrend.NO_TREND Then Trend = "  "
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Trend = " -"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Trend = Command.eTrend.TREND_UP Then Trend = " +"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Trend = " ="

                        TrendVal2 = ""
                        ' NO_TREND gives three blanks here for Value2, where the Value1 and
                        ' calculated suffixes use two.
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Trend = Command.eTrend.NO_TREND Then TrendVal2 = "   "
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Trend = Command.eTrend.TREND_DOWN Then TrendVal2 = " -"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Trend = Command.eTrend.TREND_UP Then TrendVal2 = " +"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Trend = Command.eTrend.TREND_STABLE Then TrendVal2 = " ="

                        TrendCalc = ""
                        If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Trend = Command.eTrend.NO_TREND Then TrendCalc = "  "
                        If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Trend = Command.eTrend.TREND_DOWN Then TrendCalc = " -"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Trend = Command.eTrend.TREND_UP Then TrendCalc = " +"
                        If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Trend = Command.eTrend.TREND_STABLE Then TrendCalc = " ="
                    Else
                        ' With trends hidden, all three suffixes are empty, so value cells show
                        ' only the number and unit.
                        Trend = ""
                        TrendVal2 = ""
                        TrendCalc = ""
                    End If

                    'Fill Probe Columns
                    For Each COL As System.Windows.Forms.ColumnHeader In LsVOnlineData.Columns

                        ' Every cell is first reset to empty text on a white background. A column
                        ' whose type matches no branch, or a probe type missing from a branch's
                        ' list, therefore ends up blank and white.
                        DataItem(iProbe).SubItems(COL.Index).Text = ""
                        DataItem(iProbe).SubItems(COL.Index).BackColor = Color.White

                        'KANALNUMMER
                        If HeaderKonfig(COL.Index) = eHeaderType.PROBE_NUMBER Then 'KANALNUMMER
                            ' Only the seven sensor rows get a channel number. Rows 7 and 8 stay
                            ' blank.
                            If iProbe < 7 Then

                                ' VB's Str adds a leading space for non-negative numbers. For
                                ' example, iProbe 0 gives " 1" and iProbe 6 gives " 7".
                                DataItem(iProbe).SubItems(COL.Index).Text = Str(iProbe + 1)
                            Else
                                DataItem(iProbe).SubItems(COL.Index).Text = ""
                            End If
                        End If


                        'DESCRIPTION
                        If HeaderKonfig(COL.Index) = eHeaderType.PROBE_DESCRIPTION Then 'DESCRIPTION

                            ' The description and serial-number columns copy the probe's stored
                            ' strings without formatting.
                            DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Probe(iProbe).Description
                        End If

                        'SERIAL NUMBER
                        If HeaderKonfig(COL.Index) = eHeaderType.PROBE_SERIAL Then 'SERIAL NUMBER

                            DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Probe(iProbe).SerialNumber
                        End If

                        'SENSOR TYPE
                        If HeaderKonfig(COL.Index) = eHeaderType.PROBE_TYPE Then 'Sensor Type

                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.HYGROCLIP Then
                                ' Several probe types share one caption key: HYGROCLIP, DISABLED,
                                ' NO_PROBE_CONNECTED, LOWDP, AZHL and AZTL all read "000060", and
                                ' ANALOG, THIRDPARTY and ANALOG_HUMI_TEMP read "000062". Types not
                                ' listed here keep the empty text from the reset above.
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.DISABLED Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.SENSIRION Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000061")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.ANALOG Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000062")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.THIRDPARTY Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000062")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000062")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.PRESSURE Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000063")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.PT100 Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000064")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.LOWDP Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AZHL Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AZTL Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000060")
                            End If

                            ' Row 7 always gets caption "000065", whatever type its probe reports,
                            ' because this check runs after all the type checks.
                            If iProbe = 7 Then
                                DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000065")
                            End If
                        End If

                        'VALUE 1
                        If HeaderKonfig(COL.Index) = eHeaderType.VALUE1 Then
                            ' Row 7 is left out because its VALUE1 cell is written by the
                            ' digital-input block further down. Row 8 is included here, unlike in
                            ' the VALUE2 column.
                            If iProbe <> 7 Then 'Is NO Link-PROBE
                                ShowValue1(i, iProbe, COL.Index, Trend)
                            End If
                        End If

                        'HUMIDITY (VALUE 1)
                        If HeaderKonfig(COL.Index) = eHeaderType.HUMI Then  'HUMIDITY
                            ' Only the sensor rows 0 to 6 are filled, and only for the probe types
                            ' listed below. A PT100 probe, for example, leaves the humidity cell
                            ' blank.
                            If iProbe < 7 Then
                                ' A HYGROCLIP probe is shown in the humidity column in the same
                                ' way as SENSIRION or AZHL probes.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.HYGROCLIP Then ShowValue1(i, iProbe, COL.Index, Trend)
                                ' AZHL, SENSIRION and ANALOG_HUMI_TEMP probes fill the humidity
                                ' cell from Value1 in the same way as HYGROCLIP.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AZHL Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.SENSIRION Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then ShowValue1(i, iProbe, COL.Index, Trend)
                                ' DISABLED and NO_PROBE_CONNECTED probes also go through
                                ' ShowValue1, so their status decides whether the cell shows a
                                ' blank or "---".
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.DISABLED Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then ShowValue1(i, iProbe, COL.Index, Trend)
                            End If

                        End If

                        'ANALOG (VALUE 1)
                        If HeaderKonfig(COL.Index) = eHeaderType.ANALOG Then
                            If iProbe < 7 Then
                                ' The analog column takes Value1 from ANALOG, THIRDPARTY and
                                ' PRESSURE probes. A PRESSURE probe therefore shows up in both
                                ' this column and the pressure column.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.ANALOG Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.THIRDPARTY Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.PRESSURE Then ShowValue1(i, iProbe, COL.Index, Trend)
                            End If
                        End If

                        'Pressure
                        If HeaderKonfig(COL.Index) = eHeaderType.PRESSURE Then
                            If iProbe < 7 Then
                                ' Only PRESSURE probes on rows 0 to 6 fill the pressure column.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.PRESSURE Then ShowValue1(i, iProbe, COL.Index, Trend)
                            End If
                        End If

                        'VALUE 2
                        If HeaderKonfig(COL.Index) = eHeaderType.VALUE2 Then
                            If iProbe < 7 Then
                                ' The VALUE2 column is filled for rows 0 to 6 only. Rows 7 and 8
                                ' are left to the digital-input block or stay blank.
                                ShowValue2(i, iProbe, COL.Index, TrendVal2)
                            End If
                        End If

                        'TEMP (VALUE 2)
                        If HeaderKonfig(COL.Index) = eHeaderType.TEMP Then
                            If iProbe < 7 Then
                                ' Most listed types put Value2 into the temperature column.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.HYGROCLIP Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AZHL Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                ' AZTL is the exception here: its temperature cell shows Value1
                                ' with the Value1 trend suffix.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AZTL Then ShowValue1(i, iProbe, COL.Index, Trend)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.SENSIRION Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.PT100 Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.DISABLED Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.LOWDP Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                                ' AWTHERM_TEMPSETPOINT appears only in this temperature list, not
                                ' in the type-caption list above.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.AWTHERM_TEMPSETPOINT Then ShowValue2(i, iProbe, COL.Index, TrendVal2)
                            End If
                        End If

                        'CALCULATED
                        If HeaderKonfig(COL.Index) = eHeaderType.CALC Then
                            If iProbe < 7 Then
                                ' The calculated value is shown for both VALID and NOT_UPDATED
                                ' status. ShowValue1 and ShowValue2 accept only VALID.
                                If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Value = Command.eValueStatus.VALID Or StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Value = Command.eValueStatus.NOT_UPDATED Then
                                    DataItem(iProbe).SubItems(COL.Index).Text = AutoFormat(StrMyUnitDB(i).MyData.Probe(iProbe).CalcValue) + StrMyUnitDB(i).MyData.Probe(iProbe).CalcUnit & TrendCalc
                                Else
                                    If StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.Value = Command.eValueStatus.NOT_VISIBLE Then
                                        DataItem(iProbe).SubItems(COL.Index).Text = ""
                                    Else
                                        DataItem(iProbe).SubItems(COL.Index).Text = "---"
                                    End If
                                End If
                                'Set Background color
                                LsVOnlineData.SetBackgroundColor(StrMyUnitDB(i).MyData.Probe(iProbe).CalcStatus.AlertStatus, DataItem(iProbe), COL.Index, Color.White)
                            End If
                        End If

                        'DIGITAL_INPUT
                        If HeaderKonfig(COL.Index) = eHeaderType.DIGITAL_INPUT1 Or HeaderKonfig(COL.Index) = eHeaderType.VALUE1 Then
                            ' On row 7, the VALUE1 and DIGITAL_INPUT1 columns show Value1 as it is
                            ' stored, without AutoFormat, unit or trend suffix.
                            If iProbe = 7 Then
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Value = Command.eValueStatus.VALID Then
                                    DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Probe(iProbe).Value1
                                Else
                                    If StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.Value = Command.eValueStatus.NOT_VISIBLE Then
                                        DataItem(iProbe).SubItems(COL.Index).Text = ""
                                    Else
                                        DataItem(iProbe).SubItems(COL.Index).Text = "---"
                                    End If
                                End If
                                'Set Background color
                                LsVOnlineData.SetBackgroundColor(StrMyUnitDB(i).MyData.Probe(iProbe).Value1Status.AlertStatus, DataItem(iProbe), COL.Index, Color.White)
                            End If
                        End If

                        If HeaderKonfig(COL.Index) = eHeaderType.DIGITAL_INPUT2 Or HeaderKonfig(COL.Index) = eHeaderType.VALUE2 Then
                            ' The same handling applies to Value2 on row 7 for the DIGITAL_INPUT2
                            ' and VALUE2 columns.
                            If iProbe = 7 Then
                                If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Value = Command.eValueStatus.VALID Then
                                    DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Probe(iProbe).Value2
                                Else
                                    If StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.Value = Command.eValueStatus.NOT_VISIBLE Then
                                        DataItem(iProbe).SubItems(COL.Index).Text = ""
                                    Else
                                        DataItem(iProbe).SubItems(COL.Index).Text = "---"
                                    End If
                                End If
                                'Set Background color
                                LsVOnlineData.SetBackgroundColor(StrMyUnitDB(i).MyData.Probe(iProbe).Value2Status.AlertStatus, DataItem(iProbe), COL.Index, Color.White)
                            End If
                        End If

                        ' This runs after the VALUE1 handling above. On any row whose probe type
                        ' is DIGITAL_INPUT, the cell text is replaced with the stored Value1,
                        ' while the background set earlier stays.
                        If HeaderKonfig(COL.Index) = eHeaderType.DIGITAL_INPUT1 Or HeaderKonfig(COL.Index) = eHeaderType.VALUE1 Then
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.DIGITAL_INPUT Then
                                DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Probe(iProbe).Value1
                            End If
                        End If

                        'Formula

                        If HeaderKonfig(COL.Index) = eHeaderType.FORMULA Then
                            ' The formula column is filled only on row 8, through ShowValue1.
                            If iProbe = 8 Then
                                ShowValue1(i, iProbe, COL.Index, Trend)
                            End If
                        End If
                        'Dewpoint
                        If HeaderKonfig(COL.Index) = eHeaderType.DEWPOINT Then
                            ' The dew-point and CO2 columns have no row limit and depend only on
                            ' the probe type.
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.LOWDP Then
                                ShowValue1(i, iProbe, COL.Index, Trend)
                            End If

                        End If

                        If HeaderKonfig(COL.Index) = eHeaderType.CO2 Then
                            ' Both GPFG2_CO2 and GP_CO2 probes fill the CO2 column from Value1.
                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.GPFG2_CO2 Then
                                ShowValue1(i, iProbe, COL.Index, Trend)
                            End If

                            If StrMyUnitDB(i).MyData.Probe(iProbe).Type = Command.eProbeType.GP_CO2 Then
                                ShowValue1(i, iProbe, COL.Index, Trend)
                            End If
                        End If

                        'BATTERY
                        If HeaderKonfig(COL.Index) = eHeaderType.BATTERY Then
                            ' Battery and signal are device-wide values and are repeated on every
                            ' probe row. NaN leaves the cell empty. Otherwise one decimal is shown
                            ' with a percent sign, for example 50 becomes "50.0%".
                            If Not Single.IsNaN(StrMyUnitDB(i).MyData.Battery) Then
                                DataItem(iProbe).SubItems(COL.Index).Text = String.Format("{0:0.0}%", StrMyUnitDB(i).MyData.Battery)
                            End If
                        End If

                        'SIGNAL
                        If HeaderKonfig(COL.Index) = eHeaderType.SIGNAL Then
                            ' The signal cell uses the same NaN rule and format as the battery
                            ' cell.
                            If Not Single.IsNaN(StrMyUnitDB(i).MyData.Signal) Then
                                DataItem(iProbe).SubItems(COL.Index).Text = String.Format("{0:0.0}%", StrMyUnitDB(i).MyData.Signal)
                            End If
                        End If

                    Next
                Else
                    ' For an unavailable device, every cell after the first column is set to "--",
                    ' and all rows and cells are then coloured.
                    clearOnlineDataRec()
                    'ResetListColor:
                    If LsVOnlineData.Items.Count > 0 Then
                        For iLstItem As Int32 = 0 To LsVOnlineData.Items.Count - 1
                            ' The colour comes from GetHighestReleasedAlarmColor with White as the
                            ' second argument, and it is applied to each item and each of its
                            ' subitems.
                            LsVOnlineData.Items.Item(iLstItem).BackColor = StrMyUnitDB(i).MyData.GetHighestReleasedAlarmColor(False, Color.White)
                            For Each SubItem As System.Windows.Forms.ListViewItem.ListViewSubItem In LsVOnlineData.Items.Item(iLstItem).SubItems
                                SubItem.BackColor = StrMyUnitDB(i).MyData.GetHighestReleasedAlarmColor(False, Color.White)
                            Next
                        Next
                    End If

                    ' Leaving here skips the relay rows and UpdateMonitoringInfo, while the
                    ' Finally block still calls EndUpdate.
                    Exit Sub
                End If

                'Insert RELAIS
            Next iProbe

            ' Relay rows 9 to 14 correspond to relays 0 to 5, so six relays are shown at most.
            For iProbe As Int32 = 9 To 14

                'Fill Probe Columns
                For Each COL As System.Windows.Forms.ColumnHeader In LsVOnlineData.Columns
                    ' Only the background is reset on relay rows. Cells that no branch writes keep
                    ' the text they had from the previous update.
                    DataItem(iProbe).SubItems(COL.Index).BackColor = Color.White
                    'KANALNUMMER
                    If HeaderKonfig(COL.Index) = eHeaderType.PROBE_NUMBER Then 'KANALNUMMER

                        DataItem(iProbe).SubItems(COL.Index).Text = ""
                    End If

                    If HeaderKonfig(COL.Index) = eHeaderType.PROBE_DESCRIPTION Then 'DESCRIPTION
                        ' For DeviceID "A" or "C", the relay's own trimmed name is used when that
                        ' relay exists. Other devices get a numbered label: for example, row 11 is
                        ' relay 2 and is labelled with caption "000510" followed by " 3".
                        If StrMyUnitDB(i).MyData.DeviceID = "A" Or StrMyUnitDB(i).MyData.DeviceID = "C" Then
                            If Not StrMyUnitDB(i).MyData.Relais Is Nothing AndAlso StrMyUnitDB(i).MyData.Relais.Length > iProbe - 9 Then
                                DataItem(iProbe).SubItems(COL.Index).Text = StrMyUnitDB(i).MyData.Relais(iProbe - 9).Name.Trim
                            End If
                        Else
                            DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " " & (iProbe - 8).ToString
                        End If

                    End If

                    If HeaderKonfig(COL.Index) = eHeaderType.PROBE_TYPE Then 'Sensor Type
                        ' The type column of every relay row shows the same caption, "000510".
                        DataItem(iProbe).SubItems(COL.Index).Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510")
                    End If


                    If HeaderKonfig(COL.Index) = eHeaderType.VALUE1 Then
                        ' Both the VALUE1 and the RELAIS columns show the relay state through
                        ' ShowRelais, which maps row iProbe back to relay index iProbe - 9.
                        ShowRelais(i, iProbe - 9, COL.Index)
                    End If

                    If HeaderKonfig(COL.Index) = eHeaderType.RELAIS Then
                        ShowRelais(i, iProbe - 9, COL.Index)
                    End If

                Next

            Next iProbe
            ' Row icons are updated last, after all cell texts and colours are set.
            UpdateMonitoringInfo(i)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' EndUpdate runs from Finally, so the list is redrawn even when the loops leave
            ' through Exit Sub or an exception.
            LsVOnlineData.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Löscht die Inhalte der Online Seite in der BasicPage und selfdefPage
    ''' </summary>
    Public Sub clearOnlineDataRec()
        ' Writes "--" into every cell of every DataItem row, relay rows included, without touching
        ' background colours.
        Try
            'ProbeData


            For ii As Integer = 0 To DataItem.Length - 1
                ' The loop starts at subitem 1 because subitem 0 holds the item's own text in the
                ' first column, which is therefore never changed.
                For i As Integer = 1 To DataItem(ii).SubItems.Count - 1
                    DataItem(ii).SubItems(i).Text = "--"
                Next i
            Next ii
        Catch ex As Exception
            ' A failure partway through leaves the rows that were already cleared showing "--" and
            ' is only logged.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class
