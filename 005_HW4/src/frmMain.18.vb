' Records a rolling in-memory history of each unit's probe values, relay states, battery and
' signal, and runs two minute-by-minute background loops. LoggAll takes one sample per unit when
' the current second falls on the configured interval. It appends that sample to parallel lists on
' Var.StrMyUnitDB, then trims the lists so they keep only the configured time span and stay
' index-aligned with the timestamp list. CheckBusyTimeout turns a unit's availability flag and the
' age of its last measurement into a device status. RunControl and TimeControl loop forever on a
' one-minute sleep; the first drives the alarm run-control checks and the second logs jumps of the
' system clock. Var.StrMyUnitDB and IniFile.StrUnit share the same unit index, starting at 1.
Imports System.Math
Imports System.Threading
Imports System.Runtime.InteropServices
Imports IxlaVia
Imports System.Data.SqlClient
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Alarm Control"

    ''' <summary>
    ''' Returns True only when CurrentTime lies on an interval boundary and a sample is taken, and
    ''' False when the tick is skipped. The flag is set before any list work, so a failure partway
    ''' through still returns True after the exception is logged.
    ''' </summary>
    Private Function LoggAll(ByVal CurrentTime As DateTime) As Boolean
        Try
            LoggAll = False

            ' Forces the interval to at least 5 seconds and writes that back into the shared
            ' settings, so the clamp persists for later calls. It also keeps the Mod below from
            ' ever dividing by zero or a negative number.
            If IniFile.StrHW4Set.iOnlineinterval < 5 Then
                IniFile.StrHW4Set.iOnlineinterval = 5
            End If

            ' The interval is counted from a fixed origin, not from program start. Example with an
            ' interval of 10: at 00:01:30 on 1/1/2000 the difference is 90 seconds, and 90 Mod 10
            ' = 0, so a sample is logged; at 00:01:35 it is 95 Mod 10 = 5, so the function returns
            ' False at once.
            If DateDiff(DateInterval.Second, #1/1/2000#, CurrentTime) Mod IniFile.StrHW4Set.iOnlineinterval = 0 Then
                LoggAll = True
            Else
                Exit Function
            End If

            ' Unit index 0 is never logged; the loop runs from 1 to the last array index and does
            ' nothing when only element 0 exists.
            For j As Integer = 1 To UBound(Var.StrMyUnitDB)
                'make sure no property is null, just added July 14th

                If Var.StrMyUnitDB(j).MyDatumZeit Is Nothing Then
                    ' Every history list is created on demand, so the Add calls and the Count
                    ' comparisons further down never hit a Nothing list. This matters for units
                    ' whose record was filled without these lists.
                    Var.StrMyUnitDB(j).MyDatumZeit = New List(Of Double)
                End If

                If Var.StrMyUnitDB(j).MyF1MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF1MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF1MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF1MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF1Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF1Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF2MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF2MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF2MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF2MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF2Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF2Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF3MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF3MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF3MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF3MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF3Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF3Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF4MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF4MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF4MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF4MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF4Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF4Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF5MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF5MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF5MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF5MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF5Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF5Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF6MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF6MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF6MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF6MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF6Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF6Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF7MW1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF7MW1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF7MW2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF7MW2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF7Calc Is Nothing Then
                    Var.StrMyUnitDB(j).MyF7Calc = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF8D1 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF8D1 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF8D2 Is Nothing Then
                    Var.StrMyUnitDB(j).MyF8D2 = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).MyF9Formula Is Nothing Then
                    Var.StrMyUnitDB(j).MyF9Formula = New List(Of Single)
                End If

                ' Relay histories hold SByte states; -1 is stored when no state could be read.
                If Var.StrMyUnitDB(j).Relais1 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais1 = New List(Of SByte)
                End If
                If Var.StrMyUnitDB(j).Relais2 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais2 = New List(Of SByte)
                End If
                If Var.StrMyUnitDB(j).Relais3 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais3 = New List(Of SByte)
                End If
                If Var.StrMyUnitDB(j).Relais4 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais4 = New List(Of SByte)
                End If
                If Var.StrMyUnitDB(j).Relais5 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais5 = New List(Of SByte)
                End If
                If Var.StrMyUnitDB(j).Relais6 Is Nothing Then
                    Var.StrMyUnitDB(j).Relais6 = New List(Of SByte)
                End If

                If Var.StrMyUnitDB(j).Battery Is Nothing Then
                    Var.StrMyUnitDB(j).Battery = New List(Of Single)
                End If
                If Var.StrMyUnitDB(j).Signal Is Nothing Then
                    Var.StrMyUnitDB(j).Signal = New List(Of Single)
                End If

                'work out log data
                Var.StrMyUnitDB(j).MyDatumZeit.Add(CurrentTime.ToOADate)

                ' Probes 1 to 7 each feed three series: l = 0 and 1 map to MyFkMW1 and MyFkMW2
                ' with Value1/Value2, and l = 2 maps to MyFkCalc with CalcValue. Example: k = 3
                ' and l = 1 appends to MyF3MW2 using Probe(2).Value2Status and Probe(2).Value2.
                Dim k As Integer = 0
                ' Single.MaxValue is the "no reading" marker in every float series. It is stored
                ' whenever the unit is unavailable, has no probe array, or reports a status other
                ' than VALID.
                Dim MaxValue As Single
                For k = 1 To 7
                    For l As Integer = 0 To 2
                        ' Lists and probe fields are looked up by composed names through
                        ' CallByName at run time. Renaming a property on the unit record or on
                        ' tsProbeMeasurementValues compiles fine but throws here, and the catch
                        ' then stops logging for all remaining units.
                        Dim MyVariableName As String = String.Format("MyF{0}MW{1}", k, l + 1)
                        If l = 2 Then
                            MyVariableName = String.Format("MyF{0}Calc", k)
                        End If
                        Dim ValueStatus As String = String.Format("Value{0}Status", l + 1)
                        If l = 2 Then
                            ValueStatus = "CalcStatus"
                        End If
                        ' MyList is typed Object, so the later Add call is late-bound. It appends
                        ' directly to the list held by the unit record.
                        Dim MyList As Object = CallByName(Var.StrMyUnitDB(j), MyVariableName, CallType.Get)
                        MaxValue = Single.MaxValue
                        If IniFile.StrUnit(j).bAvailable AndAlso Not Var.StrMyUnitDB(j).MyData.Probe Is Nothing Then
                            ' Probe is zero-based while k starts at 1. The array must hold at
                            ' least nine entries, because Probe(8) is read for the formula value
                            ' below.
                            Dim MyProbe As Command.tsProbeMeasurementValues = Var.StrMyUnitDB(j).MyData.Probe(k - 1)
                            If CallByName(MyProbe, ValueStatus, CallType.Get).Value = Command.eValueStatus.VALID Then
                                Dim ValueVariableName As String = String.Format("Value{0}", l + 1)
                                If l = 2 Then
                                    ValueVariableName = "CalcValue"
                                End If
                                MaxValue = CSng(CallByName(MyProbe, ValueVariableName, CallType.Get))
                            End If
                        End If

                        ' MyFjMWi is type single (single precision, maximum 3.4 x 10^38).
                        Call MyList.Add(MaxValue)
                    Next
                Next

                ' Probe 8 has only two series, D1 and D2, read from Value1 and Value2; it has no
                ' calculated value.
                k = 8
                For l As Integer = 0 To 1
                    Dim MyVariableName As String = String.Format("MyF{0}D{1}", k, l + 1)
                    Dim ValueStatus As String = String.Format("Value{0}Status", l + 1)
                    Dim MyList As Object = CallByName(Var.StrMyUnitDB(j), MyVariableName, CallType.Get)
                    MaxValue = Single.MaxValue
                    If IniFile.StrUnit(j).bAvailable AndAlso Not Var.StrMyUnitDB(j).MyData.Probe Is Nothing Then
                        Dim MyProbe As Command.tsProbeMeasurementValues = Var.StrMyUnitDB(j).MyData.Probe(k - 1)
                        If CallByName(MyProbe, ValueStatus, CallType.Get).Value = Command.eValueStatus.VALID Then
                            Dim ValueVariableName As String = String.Format("Value{0}", l + 1)
                            MaxValue = CSng(CallByName(MyProbe, ValueVariableName, CallType.Get))
                        End If
                    End If
                    ' MyFjMWi is type single (single precision, maximum 3.4 x 10^38).
                    Call MyList.Add(MaxValue)
                Next
                'Measuring device F9 is 'Formula' 
                k = 9
                ' Probe 9 gives a single formula series taken from Value1. It uses the same
                ' availability, null and VALID rules as the other probes.
                MaxValue = Single.MaxValue
                If IniFile.StrUnit(j).bAvailable AndAlso Not Var.StrMyUnitDB(j).MyData.Probe Is Nothing AndAlso _
                      Var.StrMyUnitDB(j).MyData.Probe(k - 1).Value1Status.Value = Command.eValueStatus.VALID Then
                    MaxValue = Var.StrMyUnitDB(j).MyData.Probe(k - 1).Value1
                End If
                Var.StrMyUnitDB(j).MyF9Formula.Add(MaxValue)

                k = 1
                ' Relays 1 to 6 are read from MyData.Relais(k - 1). The length check fills missing
                ' entries with -1; for example, a four-element Relais array gives -1 for Relais5
                ' and Relais6. CSByte throws OverflowException for values outside -128 to 127, and
                ' that exception ends the whole pass.
                For k = 1 To 6
                    ' Relais
                    Dim MyVariableName As String = String.Format("Relais{0}", k)
                    Dim MyList As Object = CallByName(Var.StrMyUnitDB(j), MyVariableName, CallType.Get)
                    Dim sngTemp As SByte = -1
                    If IniFile.StrUnit(j).bAvailable AndAlso Not Var.StrMyUnitDB(j).MyData.Relais Is Nothing AndAlso _
                       Var.StrMyUnitDB(j).MyData.Relais.Length > k - 1 Then
                        sngTemp = CSByte(Var.StrMyUnitDB(j).MyData.Relais(k - 1).Value)
                    End If
                    Call MyList.Add(sngTemp)
                Next

                'BatteryVoltage
                MaxValue = Single.MaxValue
                ' A NaN battery value or an unavailable unit stores the Single.MaxValue marker
                ' instead of the reading.
                If Not Single.IsNaN(Var.StrMyUnitDB(j).MyData.Battery) And IniFile.StrUnit(j).bAvailable Then
                    MaxValue = Var.StrMyUnitDB(j).MyData.Battery
                End If
                Var.StrMyUnitDB(j).Battery.Add(MaxValue)

                'Signal 
                MaxValue = Single.MaxValue
                ' Signal follows the same rule as battery: NaN or an unavailable unit stores
                ' Single.MaxValue.
                If Not Single.IsNaN(Var.StrMyUnitDB(j).MyData.Signal) And IniFile.StrUnit(j).bAvailable Then
                    MaxValue = Var.StrMyUnitDB(j).MyData.Signal
                End If
                Var.StrMyUnitDB(j).Signal.Add(MaxValue)


                'Trim list at the begin try to solve the faillure of list last token at HW4 asp.net website (2012-04-01)
                'MemoryStream problems for the online data view
                Dim LastAllowedTime As Double = CurrentTime.Subtract(IniFile.StrHW4Set.BufferSizeTimeSpan).ToOADate
                ' Timestamps are appended in time order, so the scan stops at the first entry
                ' inside the window. FirstAllowedIndex ends as the last entry older than the
                ' cutoff. Example with a one-hour buffer at 10:20 and entries at 09:00, 09:30 and
                ' 10:15: the cutoff is 09:20, row 0 is older, row 1 is not, so exactly one entry
                ' is removed.
                Dim FirstAllowedIndex As Integer = -1
                For Row As Integer = 0 To Var.StrMyUnitDB(j).MyDatumZeit.Count - 1
                    If Var.StrMyUnitDB(j).MyDatumZeit.Item(Row) >= LastAllowedTime Then
                        Exit For
                    Else
                        FirstAllowedIndex = Row
                    End If
                Next
                ' When every entry is inside the window, FirstAllowedIndex stays -1 and nothing is
                ' removed.
                If FirstAllowedIndex <> -1 Then
                    Var.StrMyUnitDB(j).MyDatumZeit.RemoveRange(0, FirstAllowedIndex + 1)
                End If

                ' make sure the counts of all consequent lists are the same
                If Var.StrMyUnitDB(j).MyF1MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF1MW1.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).MyF1MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF1MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF1MW2.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF1MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF1Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF1Calc.RemoveRange(0, _
                                                             Var.StrMyUnitDB(j).MyF1Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF2MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF2MW1.RemoveRange(0, _
                                                         Var.StrMyUnitDB(j).MyF2MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF2MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF2MW2.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF2MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF2Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF2Calc.RemoveRange(0, _
                                                             Var.StrMyUnitDB(j).MyF2Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF3MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF3MW1.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF3MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF3MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF3MW2.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).MyF3MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF3Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF3Calc.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF3Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF4MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF4MW1.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF4MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF4MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF4MW2.RemoveRange(0, _
                                                          Var.StrMyUnitDB(j).MyF4MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF4Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF4Calc.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF4Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF5MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF5MW1.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF5MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF5MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF5MW2.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF5MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF5Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF5Calc.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF5Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF6MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF6MW1.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF6MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF6MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF6MW2.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF6MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF6Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF6Calc.RemoveRange(0, _
                                                        Var.StrMyUnitDB(j).MyF6Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF7MW1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF7MW1.RemoveRange(0, _
                                                                Var.StrMyUnitDB(j).MyF7MW1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF7MW2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF7MW2.RemoveRange(0, _
                                                            Var.StrMyUnitDB(j).MyF7MW2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF7Calc.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF7Calc.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).MyF7Calc.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF8D1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF8D1.RemoveRange(0, _
                                                              Var.StrMyUnitDB(j).MyF8D1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF8D2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF8D2.RemoveRange(0, _
                                                              Var.StrMyUnitDB(j).MyF8D2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).MyF9Formula.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).MyF9Formula.RemoveRange(0, _
                                                              Var.StrMyUnitDB(j).MyF9Formula.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If


                ' Relay, battery and signal lists follow the same front-trimming rule as the probe
                ' series.
                If Var.StrMyUnitDB(j).Relais1.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais1.RemoveRange(0, _
                                                          Var.StrMyUnitDB(j).Relais1.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Relais2.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais2.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Relais2.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Relais3.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais3.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Relais3.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Relais4.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais4.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Relais4.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Relais5.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais5.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Relais5.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Relais6.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Relais6.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Relais6.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Battery.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Battery.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Battery.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

                If Var.StrMyUnitDB(j).Signal.Count > Var.StrMyUnitDB(j).MyDatumZeit.Count Then
                    Var.StrMyUnitDB(j).Signal.RemoveRange(0, _
                                                           Var.StrMyUnitDB(j).Signal.Count - Var.StrMyUnitDB(j).MyDatumZeit.Count)
                End If

            Next
        Catch ex As Exception
            ' Any exception ends the loop for all remaining units in this pass. It is only logged,
            ' and the lists of the unit being processed may hold one more value than the others.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Returns AVAILABLE only when the unit is configured as available and its last measurement is
    ''' at most TCPBusyTimeout minutes old. Example with a timeout of 5: LastMeasure 10:00 and Now
    ''' 10:06 give a difference of 6, which is above 5, so the result is NOT_AVAILABLE; exactly 5
    ''' still counts as AVAILABLE. If an exception is thrown, the function returns the enum's
    ''' default value.
    ''' </summary>
    Private Function CheckBusyTimeout(ByVal Index As Integer) As eDeviceStatus
        Try
            If IniFile.StrUnit(Index).bAvailable Then
                CheckBusyTimeout = eDeviceStatus.AVAILABLE
                If (DateDiff(DateInterval.Minute, Var.StrMyUnitDB(Index).LastMeasure, Now) > IniFile.StrHW4Set.TCPBusyTimeout) Then
                    CheckBusyTimeout = eDeviceStatus.NOT_AVAILABLE
                End If
            Else
                CheckBusyTimeout = eDeviceStatus.NOT_AVAILABLE
            End If
            ' In debug mode this message is written on every call, whatever the result, together
            ' with the unit's interface address.
            If IniFile.StrHW4Set.Debug Then
                Call m_Alarm.NewDebugMessage("Port besetzt " & Index.ToString & " [" & IniFile.StrUnit(Index).sUnitInterfaceAdr & "]")
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The loop never returns on its own. It exits when m_Alarm becomes Nothing, and stops silently
    ''' when its thread is aborted, because ThreadAbortException is caught and not logged.
    ''' </summary>
    Private Sub RunControl()
        Try

            While (True)
                ' The first check runs only after the first full minute of sleep, not at start.
                System.Threading.Thread.Sleep(1000 * 60)

                If Me.m_Alarm Is Nothing Then
                    Exit Sub
                Else
                    ' The program itself is checked under the name "HW4" with schema 0 on each
                    ' pass. After that, each unit with a positive alarm schema is checked under
                    ' its serial number.
                    Me.m_Alarm.CheckRunControl("HW4", 0)
                    ' Length - 1 equals the last index, so this covers the same units 1..n that
                    ' LoggAll logs.
                    For i As Integer = 1 To Var.StrMyUnitDB.Length - 1
                        If (IniFile.StrUnit(i).AlarmSchema > 0) Then
                            Me.m_Alarm.CheckRunControl(Var.StrMyUnitDB(i).MySerieNummer, IniFile.StrUnit(i).AlarmSchema)
                        End If
                    Next
                End If

            End While
        Catch ex1 As ThreadAbortException
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    'Check the run control of KMC System
    Private Sub TimeControl()
        ' dtnow holds the expected time in OLE Automation days, and each pass moves it forward by
        ' one minute.
        Dim dtnow As Double = Now.ToOADate
        ' The value is one minute in OA date units (1/1440 of a day), and GAP is five minutes.
        Const DAY As Double = 1 / (60 * 24)
        Const GAP As Double = 5 / (60 * 24)

        Try
            While (True)
                System.Threading.Thread.Sleep(1000 * 60)
                dtnow += DAY
                Dim NewNow As Double = Now.ToOADate
                ' Detects a clock jump by comparing the expected time with the real time. Example:
                ' expected 10:01 and actual 10:09 differ by 8 minutes, which exceeds 5, so a
                ' TIMECHANGE event "10:01 -> 10:09" is written. Small delays caused by sleep
                ' overrun stay below the threshold.
                If (Abs(NewNow - dtnow) > GAP) Then

                    Var.INI.WriteUserEvt(Now, _
                                        Var.eUserEventType.TIMECHANGE, _
                                        Date.FromOADate(dtnow).ToShortTimeString & " -> " & Date.FromOADate(NewNow).ToShortTimeString)

                End If
                ' Re-syncing to the real time on every pass keeps small sleep overruns from adding
                ' up to a false jump. It also means a real jump is reported only once.
                dtnow = NewNow

            End While
        Catch ex1 As ThreadAbortException
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
