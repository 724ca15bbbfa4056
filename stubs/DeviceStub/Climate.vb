' Plain stand-in for a measuring instrument: the air that the stand-in probe "measures". Humidity
' and temperature are smooth functions of the clock (so they change from read to read and a log
' taken over time shows a curve), and the calculated values follow from them with the usual
' psychrometric formulas (Magnus formula, 1013.25 hPa air pressure).
Public Class Climate

    ''' <summary>Seconds since 1.1.2000, the time base of every value.</summary>
    Public Shared Function Seconds(ByVal Time As Date) As Double
        Return (Time - #1/1/2000#).TotalSeconds
    End Function

    ''' <summary>Relative humidity in %rh at the given time: 35..65 %rh in a 20-minute swing.</summary>
    Public Shared Function Humidity(ByVal Time As Date) As Double
        Dim s As Double = Seconds(Time)
        Return 50.0 + 12.0 * Math.Sin(2 * Math.PI * s / 1200.0) + 2.5 * Math.Sin(2 * Math.PI * s / 97.0)
    End Function

    ''' <summary>Temperature in °C at the given time: 19..25 °C in a 30-minute swing.</summary>
    Public Shared Function Temperature(ByVal Time As Date) As Double
        Dim s As Double = Seconds(Time)
        Return 22.0 + 2.6 * Math.Sin(2 * Math.PI * s / 1800.0 + 1.0) + 0.4 * Math.Sin(2 * Math.PI * s / 131.0)
    End Function

    Private Const PRESSURE As Double = 1013.25

    ''' <summary>Saturation vapour pressure over water in hPa.</summary>
    Public Shared Function Ew(ByVal T As Double) As Double
        Return 6.112 * Math.Exp(17.62 * T / (243.12 + T))
    End Function

    ''' <summary>
    ''' The calculated value of the probe's calculation setting (HygroClip.DeviceProperties
    ''' eCalculation, 1 to 10) from humidity in %rh and temperature in °C. Returns the short name,
    ''' the value and its unit; TempUnit "°F" turns the temperature results into °F.
    ''' </summary>
    Public Shared Function Calculate(ByVal Calculation As Integer, ByVal RH As Double, ByVal T As Double, ByVal TempUnit As String, ByRef Name As String, ByRef Unit As String) As Double
        Dim E As Double = Math.Max(RH, 0.1) / 100.0 * Ew(T)
        Dim L As Double = Math.Log(E / 6.112)
        Dim Value As Double
        Select Case Calculation
            Case 1 ' dew point
                Name = "Dp" : Unit = TempUnit
                Value = 243.12 * L / (17.62 - L)
            Case 2 ' frost point below 0 °C, else dew point
                Name = "Fp" : Unit = TempUnit
                Value = 243.12 * L / (17.62 - L)
                If Value < 0 Then Value = 272.62 * L / (22.46 - L)
            Case 3 ' wet bulb temperature
                Name = "Tw" : Unit = TempUnit
                Value = T * Math.Atan(0.151977 * Math.Sqrt(RH + 8.313659)) + Math.Atan(T + RH) - Math.Atan(RH - 1.676331) _
                        + 0.00391838 * RH ^ 1.5 * Math.Atan(0.023101 * RH) - 4.686035
            Case 4 ' enthalpy
                Name = "H" : Unit = "kJ/kg"
                Return 1.006 * T + 0.622 * E / (PRESSURE - E) * (2501.0 + 1.86 * T)
            Case 5 ' vapour concentration
                Name = "Dv" : Unit = "g/m3"
                Return 216.7 * E / (273.15 + T)
            Case 6 ' specific humidity
                Name = "Q" : Unit = "g/kg"
                Return 622.0 * E / (PRESSURE - 0.378 * E)
            Case 7 ' mixing ratio
                Name = "R" : Unit = "g/kg"
                Return 622.0 * E / (PRESSURE - E)
            Case 8 ' vapour concentration at saturation
                Name = "Dvs" : Unit = "g/m3"
                Return 216.7 * Ew(T) / (273.15 + T)
            Case 9 ' partial vapour pressure
                Name = "E" : Unit = "hPa"
                Return E
            Case 10 ' saturation vapour pressure
                Name = "Ew" : Unit = "hPa"
                Return Ew(T)
            Case Else
                Name = "" : Unit = ""
                Return Double.NaN
        End Select
        If TempUnit = "°F" Then Value = Value * 1.8 + 32
        Return Value
    End Function

End Class
