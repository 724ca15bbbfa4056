' Refreshes the measurement panel of the adjust form for up to seven probes of the unit selected
' by INI_Index. It reads each probe's two values, their validity status and their trend from
' Var.StrMyUnitDB. PikData writes formatted text into a pair of value labels per probe and appends
' a trend marker when IniFile.StrHW4Set.bTrendVisible allows it. It then derives a dew point or a
' frost point per probe, depending on RB_Water. Numeric results are also copied into the shared
' ValH, ValT and ValDp arrays, indexed 0 to 6 by probe, and the value labels must be filled before
' the dew/frost step because that step reads their text.
Imports System.Drawing.Printing
Partial Public Class frmAdjust
    Inherits MyBaseForm

#Region "     Function"


#Region "EventTrend"

#Region "MESSWERTANZEIGE"
#Region "MW-FUNCTION "
    ''' <summary>
    ''' Runs the whole refresh in one pass and takes no arguments, so every effect is on label text
    ''' and on the ValH, ValT and ValDp arrays. Each of the seven probe blocks repeats the same four
    ''' stages: build the trend suffixes, write the first value label, write the second value label,
    ''' then compute the dew or frost point. A change to one block has to be mirrored in all the
    ''' others to keep the probes consistent.
    ''' </summary>
    Private Sub PikData()
        ' Any exception in the refresh is logged and swallowed. Labels written before the failure
        ' keep their new text, while later labels keep whatever they showed after the previous
        ' call, and the caller never sees the error.
        Try
            ' Temp1 holds the trend suffix for the current probe's first value, and tmp2 holds the
            ' suffix for its second value. Both are reset at the start of each probe block, so a
            ' trend cannot carry over from the probe before.
            Dim Temp1 As String = ""
            Dim tmp2 As String = ""
            ' n selects the probe for the trend lookups only. The value, status and unit reads use
            ' literal indexes, so n and those literals must agree in every block.
            Dim n As Integer


            ' When the unit is not marked available, the Else branch blanks the value labels and
            ' reads no probe data at all.
            If IniFile.StrUnit(INI_Index).bAvailable = True Then

                Temp1 = ""
                tmp2 = ""
                n = 0
                ' Maps the first value's trend to a suffix. The four checks are separate Ifs
                ' rather than an ElseIf chain, but each tests equality, so at most one can match.
                ' A trend outside these four leaves Temp1 as the empty string set just above.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""

                ' The no-trend padding for the second value is three spaces, one more than for the
                ' first value and one more than the two-character markers.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                ' With trends hidden, both suffixes are cleared after being computed, so the
                ' labels show only the number and unit with nothing trailing.
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' A value is shown only when its status is VALID. Format "0.00" rounds to
                ' two decimals, so 45.678 becomes "45.68". The decimal separator follows the
                ' current culture.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Status.Value = eProbeStatus.VALID Then
                    ' The label text is the number, then the probe's unit string, then the suffix,
                    ' with no separator between number and unit. For example, 21.5 with unit "°C"
                    ' and a rising trend gives "21.50°C +". ValH(0) is written only here, so after
                    ' an invalid reading it keeps its earlier value.
                    Me.Lbl1MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Unit & Temp1
                    ValH(0) = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1
                Else
                    ' A single space is the blank sentinel. The dew/frost step below compares the
                    ' label text with exactly " " to detect an invalid reading, so writing an
                    ' empty string here instead would let that test pass for invalid values.
                    Me.Lbl1MW1.Text = " "
                End If
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl1MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit & tmp2
                    ' ValT(0) follows the same rule as ValH(0): it is updated only while the
                    ' second value is VALID.
                    ValT(0) = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2
                Else
                    Me.Lbl1MW2.Text = " "
                End If
                'Calc dp/fp for probe 1
                If RB_Water.Checked Then
                    ' The dew point needs both value labels to hold something other than the
                    ' sentinel, and lblDP_F1 must be visible. The And operator evaluates all three
                    ' operands, which are plain property reads here. If any operand fails, the
                    ' label is blanked and ValDp(0) keeps its previous number.
                    If Lbl1MW1.Text <> " " And Lbl1MW2.Text <> " " And lblDP_F1.Visible Then
                        ' The first value goes to the calculation as humidity and the second as
                        ' temperature. Humidity is passed as it is, whatever its unit string says.
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2
                        Dim result As Single
                        ' Only the exact unit string "°F" triggers conversion to Celsius and back;
                        ' any other unit reaches Calc unconverted. For 68 °F, (68 − 32) / 1.8
                        ' gives 20. A returned dew point of 12 becomes 12 × 1.8 + 32 = 53.6, shown
                        ' as "53.60°F".
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        ' The result borrows the temperature's unit, so it is displayed in the
                        ' same scale as the second value label. ValDp(0) receives the same,
                        ' possibly Fahrenheit, number.
                        Me.lblDP_F1.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit
                        ValDp(0) = result
                    Else
                        ' Blanking here uses the same single-space sentinel as the value labels.
                        Me.lblDP_F1.Text = " "
                    End If
                Else
                    ' The frost-point branch applies the same validity test, the same °F round
                    ' trip and the same display as the dew-point branch; only the Calc method
                    ' differs.
                    If Lbl1MW1.Text <> " " And Lbl1MW2.Text <> " " And lblDP_F1.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            ' For 14 °F, (14 − 32) / 1.8 = −10 is passed on. A returned frost
                            ' point of −15 becomes −15 × 1.8 + 32 = 5, shown as "5.00°F".
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F1.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit
                        ValDp(0) = result
                    Else
                        Me.lblDP_F1.Text = " "
                    End If
                End If

                ' Second probe, index 1. The steps are the same, writing Lbl2MW1, Lbl2MW2 and
                ' lblDP_F2 and slot 1 of ValH, ValT and ValDp.
                Temp1 = ""
                tmp2 = ""
                n = 1
                ' As for the first probe, an unmatched trend leaves the suffix empty.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                ' The trend visibility setting is read again for each probe, so all seven probes
                ' follow the one setting.
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' A status other than VALID blanks the label and leaves ValH(1) untouched.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl2MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit & Temp1
                    ValH(1) = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1
                Else
                    Me.Lbl2MW1.Text = " "
                End If
                ' The second value of probe index 1 feeds ValT(1) only while its status is VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl2MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit & tmp2
                    ValT(1) = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2
                Else
                    Me.Lbl2MW2.Text = " "
                End If

                'Calc dp/fp for probe 2
                If RB_Water.Checked Then
                    ' This test depends on Lbl2MW1 and Lbl2MW2 having been set just above in this
                    ' same call.
                    If Lbl2MW1.Text <> " " And Lbl2MW2.Text <> " " And lblDP_F2.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2
                        Dim result As Single
                        ' Same °F round trip as the first probe: convert to Celsius, calculate,
                        ' then convert the result back to Fahrenheit.
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        Me.lblDP_F2.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit
                        ValDp(1) = result
                    Else
                        Me.lblDP_F2.Text = " "
                    End If
                Else
                    ' The frost-point path for probe index 1 reuses the water-path validity test
                    ' and writes the same label and array slot.
                    If Lbl2MW1.Text <> " " And Lbl2MW2.Text <> " " And lblDP_F2.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F2.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit
                        ValDp(1) = result
                    Else
                        Me.lblDP_F2.Text = " "
                    End If
                End If

                ' Third probe, index 2, driving Lbl3MW1, Lbl3MW2 and lblDP_F3 and slot 2 of the
                ' arrays.
                Temp1 = ""
                tmp2 = ""
                n = 2
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' ValH(2) only advances on a VALID first value; otherwise it keeps the number from
                ' an earlier refresh.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl3MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1Unit & Temp1
                    ValH(2) = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1
                Else
                    Me.Lbl3MW1.Text = " "
                End If
                ' Second value of probe index 2, feeding ValT(2).
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl3MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Unit & tmp2
                    ValT(2) = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2
                Else
                    Me.Lbl3MW2.Text = " "
                End If

                'Calc dp/fp for probe 3
                If RB_Water.Checked Then
                    ' All three conditions must hold, or lblDP_F3 is blanked and ValDp(2) is left
                    ' as it was.
                    If Lbl3MW1.Text <> " " And Lbl3MW2.Text <> " " And lblDP_F3.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2
                        Dim result As Single
                        ' The Fahrenheit check compares the unit text exactly, so spacing or
                        ' spelling differences skip the conversion.
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        Me.lblDP_F3.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Unit
                        ValDp(2) = result
                    Else
                        Me.lblDP_F3.Text = " "
                    End If
                Else
                    ' Frost-point counterpart for probe index 2.
                    If Lbl3MW1.Text <> " " And Lbl3MW2.Text <> " " And lblDP_F3.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F3.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(2).Value2Unit
                        ValDp(2) = result
                    Else
                        Me.lblDP_F3.Text = " "
                    End If
                End If


                ' Fourth probe, index 3, driving Lbl4MW1, Lbl4MW2 and lblDP_F4 and slot 3 of the
                ' arrays.
                Temp1 = ""
                tmp2 = ""
                n = 3
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' First value of probe index 3, written into ValH(3) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl4MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1Unit & Temp1
                    ValH(3) = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1
                Else
                    Me.Lbl4MW1.Text = " "
                End If
                ' Second value of probe index 3, written into ValT(3) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl4MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Unit & tmp2
                    ValT(3) = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2
                Else
                    Me.Lbl4MW2.Text = " "
                End If

                'Calc dp/fp for probe 4
                If RB_Water.Checked Then
                    ' Dew point for probe index 3, gated on both value labels and on lblDP_F4
                    ' being visible.
                    If Lbl4MW1.Text <> " " And Lbl4MW2.Text <> " " And lblDP_F4.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2
                        Dim result As Single
                        ' A Fahrenheit reading is converted to Celsius before the call and the
                        ' result is converted back, so ValDp(3) holds Fahrenheit in that case.
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        Me.lblDP_F4.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Unit
                        ValDp(3) = result
                    Else
                        Me.lblDP_F4.Text = " "
                    End If
                Else
                    ' Frost-point counterpart for probe index 3.
                    If Lbl4MW1.Text <> " " And Lbl4MW2.Text <> " " And lblDP_F4.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F4.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(3).Value2Unit
                        ValDp(3) = result
                    Else
                        Me.lblDP_F4.Text = " "
                    End If
                End If

                ' Fifth probe, index 4, driving Lbl5MW1, Lbl5MW2 and lblDP_F5 and slot 4 of the
                ' arrays.
                Temp1 = ""
                tmp2 = ""
                n = 4
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' First value of probe index 4, written into ValH(4) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl5MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1Unit & Temp1
                    ValH(4) = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1
                Else
                    Me.Lbl5MW1.Text = " "
                End If
                ' Second value of probe index 4, written into ValT(4) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl5MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Unit & tmp2
                    ValT(4) = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2
                Else
                    Me.Lbl5MW2.Text = " "
                End If

                'Calc dp/fp for probe 5
                If RB_Water.Checked Then
                    ' Dew point for probe index 4; a hidden lblDP_F5 skips the calculation
                    ' entirely.
                    If Lbl5MW1.Text <> " " And Lbl5MW2.Text <> " " And lblDP_F5.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If
                        Me.lblDP_F5.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Unit
                        ValDp(4) = result

                    Else
                        Me.lblDP_F5.Text = " "
                    End If
                Else
                    ' Frost-point counterpart for probe index 4.
                    If Lbl5MW1.Text <> " " And Lbl5MW2.Text <> " " And lblDP_F5.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F5.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(4).Value2Unit
                        ValDp(4) = result
                    Else
                        Me.lblDP_F5.Text = " "
                    End If
                End If

                ' Sixth probe, index 5, driving Lbl6MW1, Lbl6MW2 and lblDP_F6 and slot 5 of the
                ' arrays.
                Temp1 = ""
                tmp2 = ""
                n = 5
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' First value of probe index 5, written into ValH(5) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl6MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1Unit & Temp1
                    ValH(5) = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1
                Else
                    Me.Lbl6MW1.Text = " "
                End If
                ' Second value of probe index 5, written into ValT(5) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl6MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Unit & tmp2
                    ValT(5) = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2
                Else
                    Me.Lbl6MW2.Text = " "
                End If

                'Calc dp/fp for probe 6
                If RB_Water.Checked Then
                    ' Dew point for probe index 5, gated on both value labels and on lblDP_F6
                    ' being visible.
                    If Lbl6MW1.Text <> " " And Lbl6MW2.Text <> " " And lblDP_F6.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        Me.lblDP_F6.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Unit
                        ValDp(5) = result
                    Else
                        Me.lblDP_F6.Text = " "
                    End If
                Else
                    ' Frost-point counterpart for probe index 5.
                    If Lbl6MW1.Text <> " " And Lbl6MW2.Text <> " " And lblDP_F6.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F6.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(5).Value2Unit
                        ValDp(5) = result
                    Else
                        Me.lblDP_F6.Text = " "
                    End If
                End If

                ' Seventh and last probe, index 6, driving Lbl7MW1, Lbl7MW2 and lblDP_F7 and slot
                ' 6 of the arrays. Probe entries beyond index 6 are never read here.
                Temp1 = ""
                tmp2 = ""
                n = 6

                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.NO_TREND Then Temp1 = "  "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_DOWN Then Temp1 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_UP Then Temp1 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value1Status.Trend = Command.eTrend.TREND_STABLE Then Temp1 = " ="

                tmp2 = ""
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.NO_TREND Then tmp2 = "   "
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_DOWN Then tmp2 = " -"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_UP Then tmp2 = " +"
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(n).Value2Status.Trend = Command.eTrend.TREND_STABLE Then tmp2 = " ="
                If IniFile.StrHW4Set.bTrendVisible = False Then
                    Temp1 = ""
                    tmp2 = ""
                End If

                ' First value of probe index 6, written into ValH(6) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1Status.Value = eProbeStatus.VALID Then
                    Me.Lbl7MW1.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1Unit & Temp1
                    ValH(6) = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1
                Else
                    Me.Lbl7MW1.Text = " "
                End If
                ' Second value of probe index 6, written into ValT(6) only when VALID.
                If Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Status.Value = eProbeStatus.VALID Then
                    Me.Lbl7MW2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Unit & tmp2
                    ValT(6) = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2
                Else
                    Me.Lbl7MW2.Text = " "
                End If

                'Calc dp/fp for probe 7
                If RB_Water.Checked Then
                    ' Dew point for probe index 6, gated on both value labels and on lblDP_F7
                    ' being visible.
                    If Lbl7MW1.Text <> " " And Lbl7MW2.Text <> " " And lblDP_F7.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.DewPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.DewPoint(humidity, temperature)
                        End If

                        Me.lblDP_F7.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Unit
                        ValDp(6) = result
                    Else
                        Me.lblDP_F7.Text = " "
                    End If
                Else
                    ' Frost-point counterpart for probe index 6, the final calculation of the
                    ' refresh.
                    If Lbl7MW1.Text <> " " And Lbl7MW2.Text <> " " And lblDP_F7.Visible Then
                        Dim humidity As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value1
                        Dim temperature As Single = Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2
                        Dim result As Single
                        If Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Unit = "°F" Then
                            temperature = CSng(((temperature - 32) / 1.8))
                            result = CSng(Calc.FrostPoint(humidity, temperature) * 1.8 + 32)
                        Else
                            result = Calc.FrostPoint(humidity, temperature)
                        End If
                        Me.lblDP_F7.Text = Format(result, "0.00") & Var.StrMyUnitDB(INI_Index).MyData.Probe(6).Value2Unit
                        ValDp(6) = result
                    Else
                        Me.lblDP_F7.Text = " "
                    End If
                End If
            Else
                ' Only the fourteen value labels are blanked here. The seven dew/frost labels and
                ' the ValH, ValT and ValDp arrays keep whatever the last refresh of an available
                ' unit left in them.
                Me.Lbl1MW1.Text = " "
                Me.Lbl1MW2.Text = " "
                Me.Lbl2MW1.Text = " "
                Me.Lbl2MW2.Text = " "
                Me.Lbl3MW1.Text = " "
                Me.Lbl3MW2.Text = " "
                Me.Lbl4MW1.Text = " "
                Me.Lbl4MW2.Text = " "
                Me.Lbl5MW1.Text = " "
                Me.Lbl5MW2.Text = " "
                Me.Lbl6MW1.Text = " "
                Me.Lbl6MW2.Text = " "
                Me.Lbl7MW1.Text = " "
                Me.Lbl7MW2.Text = " "
            End If
        Catch ex As Exception
            ' The message and stack trace go to Var.Event_Logg, and the method then returns
            ' normally, so each failing call adds one log entry instead of raising an error.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region
#End Region

#End Region

#End Region

End Class
