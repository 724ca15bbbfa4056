''' <summary>
''' Converts humidity, temperature and pressure readings into derived moisture quantities such as
''' dew and frost point, vapour partial and saturation pressure, ratios built from them, and an
''' altitude and pressure pair. Most public functions compute a saturation pressure as 10 raised to
''' one polynomial in T and log10(T), using local Double constants, then scale it by relative
''' humidity. The LDP region does the same in Single precision through f32Calc_PS and the shared f32
''' fields. DewPoint, FrostPoint and DewPointLikeLdp invert that curve by a finite-difference Newton
''' search, and DpToHumi and FpToHumi invert those in turn by stepping humidity. Each function with
''' a Try block logs a failure through Var.Event_Logg and then returns 0, the Single default.
''' </summary>
Public Class Calc
    ''' <summary>
    ''' Offset between Celsius and the absolute scale used by the LDP functions; the Double
    ''' functions hard-code the same 273.16 instead of reading this field.
    ''' </summary>
    Private Shared KELVIN As Single = 273.16
    '------------------------------------
    'Calc partial pressure
    Private Shared f32KC As Single = -2892.3694
    ''' <summary>
    ''' Together with f32KC above, these fields are the Single coefficients that f32Calc_PS applies
    ''' to 1/T, log10(T), T, T^2, T^3 and T^4. They are very close to, but not always equal to, the
    ''' Double constants repeated in the functions above, so the two paths can differ in the last
    ''' digits.
    ''' </summary>
    Private Shared f32KD As Single = -2.892736
    Private Shared f32KE As Single = -0.0049369726
    Private Shared f32KF As Single = 0.000005606905
    Private Shared f32KG As Single = -0.000000004645869
    Private Shared f32KH As Single = 0.0000000000037874

    ''' <summary>
    ''' Constant term added last in f32Calc_PS before 10 is raised to the sum.
    ''' </summary>
    Private Shared f32KI As Single = 19.426044
    '------------------------------------
    Public Shared Function DewPoint(Humidity As Single, Temperature As Single) As Single
        Try


            '========================================================================
            Dim C_c As Double = -2892.3693
            ' With C_c above, this is the Double copy of the saturation coefficients; every Double
            ' function repeats this block, so a change to the curve must be made in each copy.
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451
            '---------------------------------------
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Result As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            Dim Result_next1 As Double = 0
            Dim Result_next2 As Double = 0
            Dim Dew_Deep As Double = 0

            '--------------------------------
            Dim Tem As Double = Temperature
            HMT = Humidity ' Humidity
            ' Absolute temperature, which the curve needs; the result is converted back to Celsius
            ' only after the loop.
            T_def = Tem + 273.16
            ' log10 is formed as Math.Log(x)/Math.Log(10); the sum is the base-10 exponent of the
            ' saturation pressure at T_def.
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            ' Humidity is a percentage, so 50 gives half the saturation value. This ambient
            ' pressure is the fixed target that the loop brings the saturation curve down to.
            Dressure_current = HMT / 100 * Dressure

            ' Starting at air temperature works because, for humidity up to 100, the root lies at
            ' or below it. At exactly 100 the target equals the first computed pressure, the
            ' residual is 0, Result is 0 and the loop stops at once, returning Temperature.
            Dew_Deep = T_def
            Do
                power = C_c / Dew_Deep + Decade * (Math.Log(Dew_Deep) / Math.Log(10)) + Kei * Dew_Deep + f1 * (Dew_Deep ^ 2) + f2 * (Dew_Deep ^ 3) + f3 * (Dew_Deep ^ 4) + A
                Dressure = 10 ^ power
                ' Residual at the current guess: saturation pressure there minus the target.
                Result_next1 = Dressure - Dressure_current
                ' Probe 0.05 K higher to get a forward-difference slope; the probe is undone
                ' before the guess is updated.
                Dew_Deep += 0.05

                power = C_c / Dew_Deep + Decade * (Math.Log(Dew_Deep) / Math.Log(10)) + Kei * Dew_Deep + f1 * (Dew_Deep ^ 2) + f2 * (Dew_Deep ^ 3) + f3 * (Dew_Deep ^ 4) + A
                Dressure = 10 ^ power
                Result_next2 = Dressure - Dressure_current
                Dew_Deep -= 0.05
                ' Newton step from the residual and the slope per 0.05 K. Example: residuals 2.0
                ' and 2.1 give Result = 0.05*2.0/0.1 = 1, so the guess drops by 1 K.
                Result = 0.05 * Result_next1 / (Result_next2 - Result_next1)
                ' The loop ends once a correction is smaller than 0.02 K.
                Dew_Deep = Dew_Deep - Result
            Loop Until Math.Abs(Result) < 0.02


            ' Back to Celsius for the caller.
            Dew_Deep -= 273.16

            Return CType(Dew_Deep, Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    '===============================================================================
    Public Shared Function FrostPoint(Humidity As Double, Temperature As Single) As Single
        ' Same search as DewPoint, except that Humidity arrives as Double and, while the guess is
        ' below 273.16 K, the saturation pressure is reduced before the residual is formed.
        Try


            '==================================================================
            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451
            '--------------------------------
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Result As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            Dim Result_next1 As Double = 0
            Dim Result_next2 As Double = 0
            Dim Dew_Deep As Double = 0
            '---------------------------------
            Dim Tem As Double = Temperature
            HMT = Humidity ' Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dressure_current = HMT / 100 * Dressure

            Dew_Deep = T_def
            Do
                power = C_c / Dew_Deep + Decade * (Math.Log(Dew_Deep) / Math.Log(10)) + Kei * Dew_Deep + f1 * (Dew_Deep ^ 2) + f2 * (Dew_Deep ^ 3) + f3 * (Dew_Deep ^ 4) + A
                Dressure = 10 ^ power
                ' Below 273.16 K the pressure is scaled by 1 - 0.01154*|dT|^0.9. At 10 K below,
                ' 10^0.9 is about 7.94, so the factor is about 0.908. The initial target still
                ' uses the unscaled curve at air temperature.
                If ((Dew_Deep - 273.16) < 0) Then Dressure = Dressure * (1 - 0.01154 * (((Math.Abs(Dew_Deep - 273.16)) ^ 0.9)))

                Result_next1 = Dressure - Dressure_current
                Dew_Deep += 0.05
                power = C_c / Dew_Deep + Decade * (Math.Log(Dew_Deep) / Math.Log(10)) + Kei * Dew_Deep + f1 * (Dew_Deep ^ 2) + f2 * (Dew_Deep ^ 3) + f3 * (Dew_Deep ^ 4) + A
                Dressure = 10 ^ power
                ' The probe point gets the same correction, so both residuals come from one curve
                ' and the slope stays consistent across 273.16.
                If ((Dew_Deep - 273.16) < 0) Then Dressure = Dressure * (1 - 0.01154 * (((Math.Abs(Dew_Deep - 273.16)) ^ 0.9)))
                Result_next2 = Dressure - Dressure_current
                Dew_Deep -= 0.05
                Result = 0.05 * Result_next1 / (Result_next2 - Result_next1)
                Dew_Deep = Dew_Deep - Result
            Loop Until Math.Abs(Result) < 0.02
            Dew_Deep -= 273.16

            Return CType(Dew_Deep, Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Returns Humidity/100 times the saturation pressure at Temperature, the same value DewPoint
    ''' uses as its target.
    ''' </summary>
    Public Shared Function Wasserdampfpartialdruck(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451

            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Result As Double = 0
            Dim Dressure As Double = 0
            Dim Tem As Double = Temperature
            HMT = Humidity ' Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Result = HMT / 100 * Dressure

            Return CType(Result, Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Saturation pressure at Temperature divided by 0.004616 times the absolute temperature;
    ''' Wassergehalt_dl returns this same value scaled by Humidity/100, so Humidity 50 gives exactly
    ''' half.
    ''' </summary>
    Public Shared Function Sätigungsdampfdichte(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451
            '---------------------------------------
            Dim T_def As Double = 0
            T_def = Temperature + 273.16

            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dim result As Double = 10 ^ power

            Return CType((result) / (0.004616 * T_def), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Public Shared Function Wassergehalt_dl(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451

            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Dressure As Double = 0
            Dim Tem As Double = Temperature
            HMT = Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dim result As Double = HMT / 100 * Dressure
            Return CType(result / (0.004616 * T_def), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Returns 621.97*e/(P-e), with e the ambient vapour pressure. Pressure is subtracted from e
    ''' directly, so it must be in the same unit as the curve's output. When P equals e, the Double
    ''' division yields Infinity rather than an exception, so nothing is logged.
    ''' </summary>
    Public Shared Function Wassergehalt_ft(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451

            Dim PL As Double = 0.0
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            PL = Pressure
            Dim Tem As Double = Temperature
            HMT = Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dressure_current = HMT / 100 * Dressure
            Return CType(621.97 * Dressure_current / (PL - Dressure_current), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function Wassergehalt_f(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451

            Dim PL As Double = 0.0
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            PL = Pressure
            Dim Tem As Double = Temperature
            HMT = Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dressure_current = HMT / 100 * Dressure
            ' Algebraically x/(1+0.001x), where x is the Wassergehalt_ft value, because the first
            ' denominator term is 1/x. Example: x = 10 gives 10/1.01, about 9.90. At Humidity 0, e
            ' is 0, the inner division is +Infinity and the result is 0.
            Return CType(1 / ((PL - Dressure_current) / (Dressure_current * 621.97) + 0.001), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function Volumeneinheit(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451


            Dim PL As Double = 0.0
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            PL = Pressure
            Dim Tem As Double = Temperature
            HMT = Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dressure_current = HMT / 100 * Dressure
            ' The same e/(P-e) ratio as Wassergehalt_ft without the 621.97 factor, multiplied by
            ' one million through the division by 0.000001.
            Return CType((Dressure_current) / ((PL - Dressure_current) * 0.000001), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function Enthalpy(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451
            '-----------------------------------------
            Dim PL As Double = 0.0
            Dim HMT As Double = 0
            Dim T_def As Double = 0
            Dim Dressure As Double = 0
            Dim Dressure_current As Double = 0
            PL = Pressure
            Dim Tem As Double = Temperature
            HMT = Humidity
            T_def = Tem + 273.16
            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dressure = 10 ^ power
            Dressure_current = HMT / 100 * Dressure
            Dim WGEH As Double = 0
            ' The same ratio as Wassergehalt_ft, computed inline; keep the two in step if either
            ' changes.
            WGEH = 621.97 * Dressure_current / (PL - Dressure_current)
            ' Linear in Tem with a WGEH-dependent slope, plus 2.5*WGEH. At Tem 0 only 2.5*WGEH
            ' remains, and at Humidity 0 only 1.00463*Tem remains.
            Return CType((1.00463 * Tem) + ((WGEH * Tem * 1.846) / (1000)) + (2.5 * WGEH), Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' The bare saturation pressure at Temperature; the other Double functions embed this same
    ''' expression before scaling it.
    ''' </summary>
    Public Shared Function Wasserdampfsättigungsdruck_E(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            Dim C_c As Double = -2892.3693
            Dim Decade As Double = -2.892736
            Dim Kei As Double = -0.004936972800000001
            Dim f1 As Double = 0.000005606905
            Dim f2 As Double = -0.000000004645869
            Dim f3 As Double = 0.0000000000037874
            Dim A As Double = 19.4260451
            '-------------------------------------------
            Dim T_def As Double = 0
            T_def = Temperature + 273.16

            Dim power As Double = C_c / T_def + Decade * (Math.Log(T_def) / Math.Log(10)) + Kei * T_def + f1 * (T_def ^ 2) + f2 * (T_def ^ 3) + f3 * (T_def ^ 4) + A
            Dim result As Double = 10 ^ power

            Return CType(result, Single)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function NASS(Humidity As Single, Temperature As Single, Pressure As Single) As Single
        Try


            ' A different saturation curve from the rest of the class: exp of c1/T + c2 + c3*T +
            ' c4*T^2 in absolute temperature. It is used for Temperature (power) and again for
            ' each trial value m.
            Dim c1 As Double = -6353.6311
            Dim c2 As Double = 34.04926034
            Dim c3 As Double = -0.019509874
            Dim c4 As Double = 0.000012811805
            Dim limit As Double = 0.0
            Dim A_ As Double = 0.0
            Dim T_def As Double = Temperature + 273.16

            Dim power As Double = (c1 * (1 / T_def)) + c2 + (c3 * T_def) + (c4 * T_def * T_def)
            power = Math.Exp(power)

            ' limit comes from three regimes: 0.02 above 101, 10 below 1, and otherwise a table
            ' lookup with interpolation. Exactly 101 goes through the table.
            If Temperature > 101 Then limit = 0.02
            If Temperature < 1 Then limit = 10
            If limit = 0.0 Then
                Dim i1 As Double = -1
                ' Walks odd values i1 = 1, 3, 5, ... until one reaches or passes Temperature. A_ =
                ' 100 marks an exact hit, A_ = 10 marks a pass, and 101 caps the walk. Because
                ' Temperature is at least 1 here, i1 - 2 is never negative when interpolation
                ' runs.
                Do
                    i1 += 2
                    If i1 = Temperature Then A_ = 100
                    If i1 > Temperature Then A_ = 10
                Loop Until A_ >= 10 Or i1 = 101
                ' Only the odd indices are read, matching the odd i1 values.
                Dim lim(101) As Integer
                lim(0) = 0
                lim(1) = 10000
                lim(2) = 0
                lim(3) = 8720
                lim(4) = 0
                lim(5) = 7580
                lim(6) = 0
                lim(7) = 6610
                lim(8) = 0
                lim(9) = 5780
                lim(10) = 0
                lim(11) = 5060
                lim(12) = 0
                lim(13) = 4440
                lim(14) = 0
                lim(15) = 3910
                lim(16) = 0
                lim(17) = 3450
                lim(18) = 0
                lim(19) = 3050
                lim(20) = 0
                lim(21) = 2700
                lim(22) = 0
                lim(23) = 2390
                lim(24) = 0
                lim(25) = 2120
                lim(26) = 0
                lim(27) = 1890
                lim(28) = 0
                lim(29) = 1680
                lim(30) = 0
                lim(31) = 1500
                lim(32) = 0
                lim(33) = 1340
                lim(34) = 0
                lim(35) = 1210
                lim(36) = 0
                lim(37) = 1080
                lim(38) = 0
                lim(39) = 973
                lim(40) = 0
                lim(41) = 876
                lim(42) = 0
                lim(43) = 790
                lim(44) = 0
                lim(45) = 713
                lim(46) = 0
                lim(47) = 645
                lim(48) = 0
                lim(49) = 584
                lim(50) = 0
                lim(51) = 528
                lim(52) = 0
                lim(53) = 509
                lim(54) = 0
                lim(55) = 490
                lim(56) = 0
                lim(57) = 460
                lim(58) = 0
                lim(59) = 430
                lim(60) = 0
                lim(61) = 400
                lim(62) = 0
                lim(63) = 377
                lim(64) = 0
                lim(65) = 355
                lim(66) = 0
                lim(67) = 337
                lim(68) = 0
                lim(69) = 319
                lim(70) = 0
                lim(71) = 300
                lim(72) = 0
                lim(73) = 275
                lim(74) = 0
                lim(75) = 250
                lim(76) = 0
                lim(77) = 233
                lim(78) = 0
                lim(79) = 216
                lim(80) = 0
                lim(81) = 200
                lim(82) = 0
                lim(83) = 175
                lim(84) = 0
                lim(85) = 150
                lim(86) = 0
                lim(87) = 133
                lim(88) = 0
                lim(89) = 116
                lim(90) = 0
                lim(91) = 100
                lim(92) = 0
                lim(93) = 88
                lim(94) = 0
                lim(95) = 75
                lim(96) = 0
                lim(97) = 64
                lim(98) = 0
                lim(99) = 58
                lim(100) = 0
                lim(101) = 50
                limit = lim(CInt(i1)) / 1000
                ' Linear interpolation between odd entries i1-2 and i1: (2 - (i1 -
                ' Temperature))*10/20 equals (Temperature - (i1-2))/2. Example: Temperature 4
                ' stops at i1 = 5, the fraction is 0.5, and limit becomes the mean of lim(3) and
                ' lim(5) divided by 1000.
                If A_ < 100 Then limit = (lim(CInt(i1 - 2)) / 1000) - (((lim(CInt(i1 - 2)) / 1000) - limit) / 20) * ((2 - (i1 - Temperature)) * 10)
            End If

            ' The search for m starts at half the temperature. A_ is reused as the pass counter,
            ' so at most 10 passes run.
            Dim m As Double = 0.5 * Temperature
            A_ = 0
            Dim g, h, j, k, l, n As Double
            Do
                ' Humidity is corrected by limit*(Temperature - m)*(101325 - 100*Pressure)/100000.
                ' Pressure is scaled by 100 before it is compared with 101325, so at 1013.25 the
                ' correction is 0 and g equals Humidity.
                g = ((Humidity * 100000.0) - (limit * (Temperature - m) * ((101325 - (Pressure * 100))))) / 100000.0
                h = 0.00066 * (1 + 0.00115 * m)
                j = m + 273.16
                Dim f0_ As Double = Math.Exp(c1 * (1 / j) + c2 + (c3 * j) + (c4 * j * j))
                l = h * 101325 * m
                ' Residual of the balance at m, which the passes try to bring below 10 in
                ' magnitude.
                k = f0_ + l - (power * g / 100) - (h * 101325 * Temperature)
                n = Math.Abs(k)
                ' A residual under 10 sets A_ to 10, so the loop stops after this pass without
                ' another step.
                If n < 10 Then A_ = 10
                If n > 10 Then
                    ' A forward difference over 0.02 gives the slope f2_. m is left 0.02 higher
                    ' before the Newton step, and the subtraction after the loop shifts the result
                    ' back by that step.
                    m += 0.02
                    j = m + 273.16
                    Dim f1_ As Double = Math.Exp(c1 * (1 / j) + c2 + (c3 * j) + (c4 * j * j))
                    h = 0.00066 * (1 + 0.00115 * m)
                    l = h * 101325 * m
                    g = ((Humidity * 100000.0) - (limit * (Temperature - m) * ((101325 - (Pressure * 100))))) / 100000.0
                    Dim f2_ As Double = (f1_ + l - (power * g / 100) - (h * 101325 * Temperature) - k) / 0.02
                    m = m - (k / f2_)
                End If
                A_ += 1
            Loop Until A_ >= 10
            m = m - 0.02
            ' At Humidity 100, the iteration result is replaced by Temperature exactly.
            If Humidity = 100 Then m = Temperature

            ' Assigning to the function name sets the return value, which is narrowed to Single.
            NASS = m
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function Meereshöhe(Pressure As Single) As Single
        Try


            ' The inverse of PM_, because the exponent is about 1/5.255. Pressure 1013.25 gives 0,
            ' and lower pressures give positive heights in the unit that PM_ takes as HH.
            Meereshöhe = ((1 - ((Pressure / 1013.25) ^ 0.19029495718363465)) * 288.15) / 0.0065
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Public Shared Function PM_(HH As Single) As Single
        Try


            ' HH 0 returns 1013.25. At HH = 288.15/0.0065 (about 44330.77) the base reaches 0, and
            ' beyond that the base is negative and the fractional power gives NaN.
            PM_ = 1013.25 * ((1 - (0.0065 * HH / 288.15)) ^ 5.255)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function


    '=====================================================

    'LDP teil==============================================
    ' Group Ldp

#Region "subroutines"

#Region "LDP"

    ''' <summary>
    ''' Single-precision counterpart of DewPoint (FrostPoint False) and FrostPoint (True), using
    ''' KELVIN and the shared coefficients through f32Calc_PS. Unlike those functions, it has no Try
    ''' block.
    ''' </summary>
    Public Shared Function DewPointLikeLdp(ByVal f32Humi As Single, ByVal f32Temp As Single,
                                           ByVal FrostPoint As Boolean) As Single
        '-----------------------------------------------------
        Dim i32Cnt As Integer
        Dim f32Dew As Single                                'Dew point
        Dim f32Ps As Single                                 'Saturation vapor pressure
        Dim f32E As Single                                  'Ambient vapor pressure
        Dim f32Y As Single                                  'Function value of dew point equation
        Dim f32Yn As Single                                 'Function value one step further
        Dim f32Dif As Single

        i32Cnt = 0
        f32Dew = f32Temp + KELVIN                           'Initial dew point (convert to absolute temperature)
        f32E = f32Partial_Pressure_E(f32Humi, f32Temp)      'Vapor pressure ambient

        ' Newton's Iteration Approach
        Do
            f32Ps = f32Calc_PS(f32Dew)
            If FrostPoint = True AndAlso f32Dew < KELVIN Then
                ' The factor is applied only when FrostPoint is True and f32Dew is below KELVIN,
                ' as in FrostPoint.
                f32Ps = f32Ps * (1 - (0.01154F * CSng((Math.Abs(f32Dew - KELVIN)) ^ 0.9F)))
            End If
            f32Y = f32Ps - f32E
            ' The 0.05 probe, the slope step and the 0.02 stop test match DewPoint, so the two
            ' versions differ only in precision and coefficient rounding.
            f32Dew = f32Dew + 0.05F
            f32Ps = f32Calc_PS(f32Dew)
            If FrostPoint = True AndAlso f32Dew < KELVIN Then
                f32Ps = f32Ps * (1 - (0.01154F * CSng((Math.Abs(f32Dew - KELVIN)) ^ 0.9F)))
            End If


            f32Yn = f32Ps - f32E
            f32Dew = f32Dew - 0.05F
            f32Dif = 0.05F * f32Y / (f32Yn - f32Y)
            f32Dew = f32Dew - f32Dif
        Loop While ((Math.Abs(f32Dif) >= 0.02F) AndAlso (i32Cnt < 10))
        f32Dew = f32Dew - KELVIN
        DewPointLikeLdp = f32Dew
    End Function


    ''' <summary>
    ''' Only shifts Celsius to absolute temperature; f32Calc_PS does the work.
    ''' </summary>
    Private Shared Function f32Saturation_Pressure_Ew(ByVal f32Temp As Single) As Single
        '-----------------------------------------------------------------------------
        'Calculate and return saturation vapor pressure f32Temp in Celsius
        f32Saturation_Pressure_Ew = f32Calc_PS(f32Temp + KELVIN)
    End Function              'f32Saturation_Pressure_Ew()


    Private Shared Function f32Partial_Pressure_E(ByVal f32Humi As Single, ByVal f32Temp As Single) As Single
        '--------------------------------------------------------------------------------------------------------------------
        Dim f32Pressure As Single

        'Calculate and return the vapor pressure
        If (f32Humi < 0.001F) Then f32Humi = 0.001F
        ' The clamp above keeps the ambient pressure above zero, so DewPointLikeLdp always has a
        ' positive target, even for 0 % humidity.
        f32Pressure = f32Saturation_Pressure_Ew(f32Temp)

        ' Humidity is a percentage, so 50 returns half the saturation pressure.
        f32Partial_Pressure_E = f32Humi * f32Pressure / 100
    End Function              'f32Partial_Pressure_E()


    ''' <summary>
    ''' Takes absolute temperature and sums the exponent term by term. T^2, T^3 and T^4 are built in
    ''' f32TXN by repeated multiplication rather than with ^.
    ''' </summary>
    Private Shared Function f32Calc_PS(ByVal f32TX As Single) As Single
        '--------------------------------------------------------------------------
        Dim f32Y As Single
        Dim f32TXN As Single

        f32TXN = f32TX
        f32Y = (f32KC / f32TX)
        f32Y = f32Y + (f32KD * CSng(Math.Log10(f32TX)))
        f32Y = f32Y + (f32KE * f32TX)
        f32TXN = f32TXN * f32TX
        f32Y = f32Y + (f32KF * f32TXN)
        f32TXN = f32TXN * f32TX
        f32Y = f32Y + (f32KG * f32TXN)
        f32TXN = f32TXN * f32TX
        f32Y = f32Y + (f32KH * f32TXN)
        f32Y = f32Y + f32KI

        ' The power is evaluated in Double and narrowed back to Single.
        f32Calc_PS = CSng(10 ^ f32Y)
    End Function              'f32Calc_PS()

#End Region

#End Region

    '---------------------------------------------------------------------
    'Convert the Dewpoint into humidity
    Public Shared Function DpToHumi(ByVal TempValue As Single, ByVal DpValue As Single) As Single
        Try


            ' Finds the humidity whose DewPoint at TempValue matches DpValue in two phases:
            ' whole-percent steps upward until the dew point first exceeds the target, then tiny
            ' steps downward until it no longer does. Example: if 41 is the first value past the
            ' target, the second phase starts at 41 and steps down by 0.0001.
            Dim TargetHumi As Single
            Dim TargetTemp As Single
            Dim TargetDp As Single
            Dim DpTemp As Single
            Dim Step1 As Single
            Dim i As Integer

            TargetTemp = TempValue
            TargetDp = DpValue
            TargetHumi = 0
            ' Relies on DewPoint rising with humidity; a target at or above TempValue is passed
            ' only once humidity goes beyond 100.
            Do
                TargetHumi += 1
                DpTemp = DewPoint(TargetHumi, TargetTemp)
            Loop While DpTemp <= TargetDp

            Step1 = 0.0001F
            i = 0
            Do
                TargetHumi -= Step1
                DpTemp = DewPoint(TargetHumi, TargetTemp)
                ' The step shrinks tenfold each time humidity falls below another decade, so
                ' targets near 0 % keep a resolution finer than the humidity itself.
                If (TargetHumi < 0.1) Then Step1 = 0.00001F
                If (TargetHumi < 0.01) Then Step1 = 0.000001F
                If (TargetHumi < 0.001) Then Step1 = 0.0000001F
                If (TargetHumi < 0.0001) Then Step1 = 0.00000001F
                If (TargetHumi < 0.00001) Then Step1 = 0.000000001F
                i += 1
            Loop While TargetDp <= DpTemp

            ' The result is the first humidity whose dew point falls below DpValue, so it can sit
            ' up to one step under the exact match.
            Return TargetHumi
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    '---------------------------------------------------------------------
    'Convert the frost point into humidity
    Public Shared Function FpToHumi(ByVal TempValue As Single, ByVal FpValue As Single) As Single
        Try


            ' Same two-phase search as DpToHumi, but against DewPointLikeLdp with the frost
            ' correction, so it runs in Single precision with the shared coefficients.
            Dim TargetHumi As Single
            Dim TargetTemp As Single
            Dim TargetFp As Single
            Dim FpTemp As Single
            Dim Step1 As Single

            TargetTemp = TempValue
            TargetFp = FpValue
            TargetHumi = 0
            Do
                TargetHumi += 1
                ' Each probe is a full Newton search in DewPointLikeLdp, so the cost grows with
                ' the number of humidity steps taken.
                FpTemp = DewPointLikeLdp(TargetHumi, TargetTemp, True)
            Loop While FpTemp <= TargetFp

            Step1 = 0.0001F
            Do
                TargetHumi -= Step1
                FpTemp = DewPointLikeLdp(TargetHumi, TargetTemp, True)
                If (TargetHumi < 0.1) Then Step1 = 0.00001F
                If (TargetHumi < 0.01) Then Step1 = 0.000001F
                If (TargetHumi < 0.001) Then Step1 = 0.0000001F
                If (TargetHumi < 0.0001) Then Step1 = 0.00000001F
                If (TargetHumi < 0.00001) Then Step1 = 0.000000001F
            Loop While TargetFp <= FpTemp

            Return TargetHumi
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

End Class
