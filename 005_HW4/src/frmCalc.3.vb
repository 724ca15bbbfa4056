' Turns three numeric entries into a full set of humidity results (dew point, frost point,
' enthalpy and related values) in the result labels of the calculation form. CalcStart reads the
' three text boxes and rewrites them with two decimals. It converts the values to internal units
' (°C, hPa, metres) using the unit flags in IniFile.StrHW4Set and checks their ranges. RBK selects
' what the entries mean; in modes 5 to 14 the missing humidity or temperature is found by a
' coarse-then-fine step search over the matching Calc function. Once xx, ab and py are settled,
' each Calc result is computed, converted back to the display units and written to its label, and
' the status bar reports progress.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class frmCalc
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Runs one complete calculation. On any rejected range it clears the offending text box,
	''' beeps, shows language entry "000058" and returns before any result label is touched, so the
	''' labels keep the previous results.
	''' </summary>
	Private Sub CalcStart()
        Try
            ' The status text is set before any validation or search runs, so it stays visible
            ' during the long searches below; it is replaced on success at the end or when a range
            ' check fails.
            StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000059")
            Dim bError As Boolean
            ' Wert1 to Wert3 start at zero, so an entry that fails IsNumeric leaves its value at 0
            ' for everything that follows; in the search modes Wert1 and Wert3 are also reused as
            ' the search variable and the function result.
            Dim Wert1, Wert2, Wert3 As Double
            ' Whatever the mode, xx ends up as the humidity value and py as the pressure in hPa;
            ' together with ab in °C they are the only inputs to the results section.
            Dim xx, py As Double
            bError = False

            '-----------------------------------------------
            If Not IsNumeric(TextBox1.Text) Then
                ' A non-numeric entry is cleared and flagged but processing continues with 0 for
                ' that value; the only immediate effect is the beep after all three boxes are
                ' read.
                TextBox1.Text = ""
                bError = True
            Else
                '-------------------------------------------------
                'erste Zahl umwandeln und auf Konformität überprüfen
                CheckPoint(TextBox1.Text)
                ' The number is taken from strktr_val after CheckPoint has processed the text. The
                ' box is then rewritten with two decimals, e.g. 23.456 becomes "23.46", while
                ' Wert1 keeps the unrounded value used by the calculation.
                Wert1 = strktr_val
                TextBox1.Text = Format(Wert1, "0.00")
                '------------------------------------------------
            End If
            '-----------------------------------------------
            If Not IsNumeric(TextBox2.Text) Then
                TextBox2.Text = ""
                bError = True
            Else
                '-------------------------------------------------
                'zweite Zahl umwandeln und auf Konformität überprüfen
                CheckPoint(TextBox2.Text)
                ' Same handling as the first entry: the value read after CheckPoint is used
                ' unrounded, and only the box text is rounded to two decimals.
                Wert2 = strktr_val
                TextBox2.Text = Format(Wert2, "0.00")
                '------------------------------------------------
            End If
            '-----------------------------------------------
            If Not IsNumeric(TextBox3.Text) Then
                TextBox3.Text = ""
                bError = True
            Else
                '-------------------------------------------------
                'dritte Zahl umwandeln und auf Konformität überprüfen
                CheckPoint(TextBox3.Text)
                ' Same handling for the third entry; depending on the mode this value is pressure,
                ' altitude or a search target.
                Wert3 = strktr_val
                TextBox3.Text = Format(Wert3, "0.00")
                '------------------------------------------------
            End If


            'Fehler?
            If bError Then
                ' One beep no matter how many boxes were non-numeric; no status message is set for
                ' this case.
                Beep()
            End If


            ' This check on the second entry as a temperature runs before any mode test, so every
            ' mode must pass it, including modes 11 and 12, where the second entry holds another
            ' quantity. Fahrenheit is converted first: 68 gives (68 - 32) / 1.8 = 20.
            Dim ab As Double = Wert2 '°C

            If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

            ' Accepted range is -100 to 300 °C inclusive; a value outside it clears the second box
            ' and stops the calculation.
            If ab < (-100) Then
                TextBox2.Text = String.Empty
                Beep()
                ' The same language entry is shown for each range rejection in this method,
                ' whatever box is at fault.
                StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                Return
            End If
            If ab > (300) Then
                TextBox2.Text = String.Empty
                Beep()
                StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                Return
            End If


            '1 2 3 rh
            If RBK = 1 Or RBK = 2 Or RBK = 3 Then

                '-----------------------------------------------
                xx = Wert1 '%

                ' In modes 1 to 3 the entries are used directly as humidity in percent,
                ' temperature and pressure, so no search is needed. Humidity must lie between 0
                ' and 100 inclusive.
                If xx < (0) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If xx > (100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                '-----------------------------------------------
                ab = Wert2 '°C

                ' ab is recomputed from Wert2 with the same conversion as before the mode test, so
                ' these checks give the same outcome as the earlier ones.
                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------
                py = Wert3 'hPa

                ' Pressure flag 0 keeps hPa, 1 divides by 0.02953 and 2 divides by 0.014503775.
                ' For example, 29.92 with flag 1 gives about 1013.2, and 14.696 with flag 2 gives
                ' about 1013.25.
                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.02953) 'Hg in hPa
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775) 'psi in hPa
                End If


                ' Only a negative pressure is rejected; zero passes and reaches the Calc
                ' functions.
                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
            End If


            ' Mode 4 reads the third entry as an altitude. With the altitude flag set it is
            ' converted from feet, e.g. 1000 ft × 0.3048 = 304.8 m. A negative altitude is
            ' rejected; humidity and temperature are then checked as in modes 1 to 3.
            If RBK = 4 Then
                Dim pz As Double = Wert3 'm
                'Überhöhe passend
                If IniFile.StrHW4Set.bUnitAltitude = 1 Then pz = pz * 0.3048 'Fuß in m

                If pz < (0) Then
                    Wert1 = 0
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' No pressure entry exists in this mode: py is whatever Calc.PM_ returns for the
                ' altitude in metres, and no pressure unit conversion is applied to it.
                py = Calc.PM_(pz) 'hPa
                '-----------------------------------------------
                xx = Wert1 '%

                If xx < (0) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If xx > (100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                '-----------------------------------------------
                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                '-----------------------------------------------
            End If

            '5.Taupunkt
            If RBK = 5 Then

                ' Mode 5 treats the first entry as the target value for Calc.NASS and searches for
                ' the humidity Wert1 that produces it at the given temperature and pressure. The
                ' target and temperature are converted from Fahrenheit together when that flag is
                ' set.
                Dim yy As Double = Wert1 'Tp
                py = Wert3 'hPa
                ab = Wert2 '°C
                Dim yLow As Double

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                    yy = (yy - 32) / (1.8)
                    ab = (ab - 32) / (1.8)
                    yLow = (yLow - 32) / (1.8)
                End If

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' The target, in °C, must not exceed the temperature and must lie between 0.1 and
                ' 99.9 inclusive; each failure clears the first box.
                If yy > ab Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If yy < (0.1) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If yy > (99.9) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                ' Same pressure conversion as in modes 1 to 3, here with 0.029530046 for flag 1.
                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Coarse phase: Wert1 starts at -1, so the first pass evaluates 0, then 1, 2 and
                ' so on, stopping at the first whole value where NASS exceeds the target. For
                ' example, if NASS is below the target at 57 and above it at 58, the loop ends at
                ' 58. CSng narrows the arguments to Single, and Application.DoEvents lets the form
                ' handle pending messages while the search runs.
                Wert1 = (-1)
                Do
                    Wert1 = Wert1 + 1

                    '-------------------------------------------------
                    If Wert1 >= (0) Then
                        Wert3 = Calc.NASS(CSng(Wert1), CSng(ab), CSng(py))
                    End If
                    '-------------------------------------------------
                    System.Windows.Forms.Application.DoEvents()
                Loop While Wert3 <= yy

                ' Fine phase: steps back by 0.001 until NASS drops below the target, so the result
                ' lies just under the crossing point, e.g. 57.412 from 58. A NASS result of
                ' exactly 0 becomes -1, which ends the loop. If Wert1 goes below 0, the box is
                ' cleared, Wert1 is set to 0 and Wert3 to the target minus 1, which also ends the
                ' loop.
                Do
                    Wert1 = Wert1 - (0.001)

                    '-------------------------------------------------
                    If Wert1 >= (0) Then
                        Wert3 = Calc.NASS(CSng(Wert1), CSng(ab), CSng(py))
                    End If
                    '-------------------------------------------------

                    System.Windows.Forms.Application.DoEvents()
                    If Wert3 = (0) Then Wert3 = (-1)

                    If Wert1 < (0) Then
                        TextBox1.Text = String.Empty
                        Wert3 = yy - (1) '3746
                        Wert1 = 0
                        Beep()
                    End If

                Loop While Wert3 >= yy

                '-----------------------------------------------
                xx = Wert1 '%
            End If

            '6.Frostpunkt
            If RBK = 6 Then
                ' Mode 6 treats the first entry as a target for Calc.DewPoint or Calc.FrostPoint
                ' and searches for the humidity that yields it at the given temperature.
                Dim yy As Double = Wert1 'Tf
                py = Wert3 'hPa
                ab = Wert2 '°C
                Dim ma1 As Double
                Dim min1 As Boolean
                Dim frost_min1, frost_max1 As Double


                ' Whether DewPoint or FrostPoint is searched depends on the sign of the entry in
                ' °C, so a Fahrenheit entry below 32 counts as negative.
                If yy < (0) Or (IniFile.StrHW4Set.bUnitTemperature = 1 And yy < (32)) Then
                    min1 = True
                    frost_min1 = yy
                Else
                    min1 = False
                    frost_max1 = yy
                End If

                ' Var_Tp1 holds the target in °C for the searches below, while the raw entry only
                ' decided min1 above.
                Dim Var_Tp1 As Double = Wert1

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                    frost_min1 = (ab - 32) / (1.8)
                    frost_max1 = (ab - 32) / (1.8)
                    Var_Tp1 = (Var_Tp1 - 32) / (1.8)
                    ab = (ab - 32) / (1.8)
                End If

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                ' The target must not exceed the temperature and must be at least -100 °C.
                If Var_Tp1 > ab Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If (Var_Tp1 < (-100)) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' yy is reused here as the humidity being searched. It counts up from 1 in whole
                ' steps until the chosen function rises above Var_Tp1; since yy starts at 1, the
                ' 0.1 guard is met on every pass.
                yy = 0

                Do
                    yy = yy + 1
                    If min1 = False Then
                        '---------------------------------
                        If yy >= (0.1) Then
                            ma1 = Calc.DewPoint(yy, ab)
                        End If

                    ElseIf min1 = True Then
                        '--------------------------------------
                        If yy >= (0.1) Then
                            ma1 = Calc.FrostPoint(yy, ab)
                        End If

                    End If

                    System.Windows.Forms.Application.DoEvents()
                Loop While ma1 <= Var_Tp1

                Dim step1 As Double

                ' The downward phase starts with a step of 0.001. Once yy falls under 0.1, 0.01,
                ' 0.001, 0.0001 or 0.00001, the step shrinks tenfold each time, so very low
                ' humidities still resolve; at yy = 0.05 the step is 0.0001. The new step takes
                ' effect on the next pass.
                step1 = (0.001)

                Do
                    yy = yy - step1


                    If min1 = False Then
                        ' The function chosen by min1 stays fixed for the whole search, so a
                        ' negative target is matched only against FrostPoint and any other against
                        ' DewPoint.
                        ma1 = Calc.DewPoint(CSng(yy), ab)
                    ElseIf min1 = True Then
                        ma1 = Calc.FrostPoint(yy, ab)
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    If yy < (0.1) Then
                        step1 = (0.0001)
                    End If
                    If yy < (0.01) Then
                        step1 = (0.00001)
                    End If
                    If yy < (0.001) Then
                        step1 = (0.000001)
                    End If
                    If yy < (0.0001) Then
                        step1 = (0.0000001)
                    End If
                    If yy < (0.00001) Then
                        step1 = (0.00000001)
                    End If
                    ' If yy goes negative, it becomes 0.1 and ma1 is set below the target so the
                    ' loop ends; the first box is cleared, so the result shown is 0.1.
                    If yy < (0) Then
                        yy = (0.1)
                        ma1 = Var_Tp1 - (1) '3746
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                Loop While ma1 >= Var_Tp1

                '-----------------------------------------------
                xx = yy

            End If

            ' Mode 7 treats the first entry as the target for Calc.Wassergehalt_dl and searches
            ' for the humidity, limited to 0 to 100. With the absolute-humidity flag set, the
            ' entry is divided by 0.437, e.g. 4.37 gives 10.
            If RBK = 7 Then
                xx = Wert1 'w/dl
                Dim u, yy As Double
                py = Wert3 'hPa

                u = xx 'w/dl
                If IniFile.StrHW4Set.bUnitAbsHumi = 1 Then u = u / (0.437) 'dl/kg in g/m³

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                ' Only a target below -100 is rejected here; there is no upper bound before the
                ' search.
                If u < (-100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Coarse search from 1 upward in whole steps. If yy passes 100 with
                ' Wassergehalt_dl still at or below u, Wert3 is set to u + 1 and yy to 200 to
                ' leave the loop. The fine loop then reaches 199.9999, takes its yy > 100 branch,
                ' sets yy to 100, clears the first box and beeps, so an unreachable target ends at
                ' 100.
                yy = 0
                Do
                    yy = yy + 1

                    '----------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_dl(CSng(yy), CSng(ab), CSng(py))
                    End If
                    '-----------------------------------------------------
                    System.Windows.Forms.Application.DoEvents()

                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If

                Loop While Wert3 <= u

                ' Fine search steps back 0.0001 at a time until the function drops below u, so one
                ' whole step can take up to 10000 evaluations. Going below 0 pins yy to 0, clears
                ' the first box and ends the loop.
                Do
                    yy = yy - 0.0001
                    '--------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_dl(CSng(yy), CSng(ab), CSng(py))
                    End If
                    '------------------------------------------------------
                    System.Windows.Forms.Application.DoEvents()
                    If yy < (0) Then
                        yy = 0
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If
                Loop While Wert3 >= u
                If yy > (100) Then
                    yy = 100
                    TextBox1.Text = String.Empty
                    Beep()
                End If

                '-----------------------------------------------
                xx = yy
            End If

            ' Mode 8 searches the humidity at which Calc.Wassergehalt_f reaches the first entry.
            ' It uses the same coarse-then-fine scheme and the cap at 100 of mode 7.
            If RBK = 8 Then
                xx = Wert1 'w/f
                Dim u, yy As Double
                py = Wert3 'hPa

                u = xx 'w/f
                ' With bUnitConcentration = 1 the entry is divided by 7, for example 70 gives 10. The
                ' output section multiplies by 7 when bUnitConcentration = 1.
                If IniFile.StrHW4Set.bUnitConcentration = 1 Then u = u / (7) 'f in g/kg

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If u < (-100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Coarse search as in mode 7: whole steps from 1, with u + 1 and 200 used to leave
                ' the loop once 100 is passed.
                yy = 0
                Do
                    yy = yy + 1

                    '------------------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_f(CSng(yy), CSng(ab), CSng(py))
                    End If
                    '----------------------------------------------------------------

                    System.Windows.Forms.Application.DoEvents()
                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If
                Loop While Wert3 <= u

                Do
                    yy = yy - 0.0001
                    '----------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_f(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    '------------------------------------------------------------
                    If yy < (0) Then
                        ' Unlike mode 7, a search that runs below zero ends at 0.05 rather than 0;
                        ' the first box is cleared either way.
                        yy = 0.05
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If
                Loop While Wert3 >= u

                If yy > (100) Then
                    yy = 100
                    TextBox1.Text = String.Empty
                    Beep()
                End If

                '-----------------------------------------------
                xx = yy
            End If

            ' Mode 9 repeats the mode 8 procedure with Calc.Wassergehalt_ft, applying the same
            ' division by 7 when the concentration flag is set.
            If RBK = 9 Then
                xx = Wert1 'w/ft
                Dim u, yy As Double
                py = Wert3
                '-----------------------------------------------
                u = xx 'w/ft
                If IniFile.StrHW4Set.bUnitConcentration = 1 Then u = u / (7) 'ft in g/kg

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If u < (-100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    '3746
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    ' Exit Sub has the same effect as the Return used in the other branches.
                    Exit Sub
                End If


                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Whole-step upward search, then steps of 0.0001 downward, exactly as in mode 8,
                ' with 0.05 as the floor and 100 as the cap.
                yy = 0
                Do
                    yy = yy + 1

                    '---------------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_ft(CSng(yy), CSng(ab), CSng(py))
                    End If
                    '-----------------------------------------------------------------

                    System.Windows.Forms.Application.DoEvents()
                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If
                Loop While Wert3 <= u

                Do
                    yy = yy - 0.0001
                    '------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wassergehalt_ft(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    '--------------------------------------------------
                    If yy < (0) Then
                        yy = 0.05
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If
                Loop While Wert3 >= u

                If yy > (100) Then
                    yy = 100
                    TextBox1.Text = String.Empty
                    Beep()
                End If
                '-----------------------------------------------
                xx = yy
            End If

            ' Mode 10 treats the first entry as a target for Calc.Wasserdampfpartialdruck in the
            ' chosen pressure unit and searches for the humidity that matches it.
            If RBK = 10 Then
                xx = Wert1 'e
                Dim yy, u As Double
                py = Wert3 'hPa

                u = xx 'e

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                    u = (u)
                    ab = (ab - 32) / (1.8)
                End If

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                If u < (-100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                    ' The target is converted with the same factor as py, so both reach the search
                    ' in hPa; e.g. 0.5 with flag 1 gives 0.5 / 0.029530046 ≈ 16.93.
                    u = xx / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                    u = xx / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                ' Same coarse-then-fine humidity search as mode 7, capped at 100, with 0.05 as the
                ' result when yy drops below zero.
                yy = 0
                Do
                    yy = yy + 1

                    '----------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wasserdampfpartialdruck(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If
                Loop While Wert3 <= u

                Do
                    yy = yy - 0.0001
                    '-----------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Wasserdampfpartialdruck(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    If yy < (0) Then
                        yy = 0.05
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If
                Loop While Wert3 >= u

                If yy > (100) Then
                    yy = 100
                    TextBox1.Text = String.Empty
                    Beep()
                End If
                '-----------------------------------------------
                xx = yy
            End If
            ' Mode 11 takes the humidity directly from the first entry and searches for the
            ' temperature at which Calc.Wasserdampfsättigungsdruck_E reaches the second entry; the
            ' result becomes ab.
            If RBK = 11 Then

                Dim yy, u As Double
                py = Wert3 'hPa

                '-----------------------------------------------

                xx = Wert1 '%

                If xx < (0) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If xx > (100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If
                '-----------------------------------------------

                u = Wert2 'e
                ' The target yy is the second entry converted with the pressure flag, like py; it
                ' must be at least 0.01 after conversion.
                yy = u

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = Wert3
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                    yy = u / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                    yy = u / (0.014503775)
                End If

                If yy < (0.01) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' u starts at -100, so the coarse phase evaluates -99, -98 and so on until the
                ' function exceeds yy; the fine phase then steps back 0.0001. If u falls below
                ' -100, it is pinned there, the second box is cleared and the loop ends.
                u = (-100)
                Do
                    u = u + 1
                    '--------------------------------------------------------------------------
                    If u >= (-100) Then
                        Wert3 = Calc.Wasserdampfsättigungsdruck_E(CSng(xx), CSng(u), CSng(py))
                    End If
                    '-----------------------------------------------------------------------
                    System.Windows.Forms.Application.DoEvents()
                Loop While Wert3 <= yy

                Do
                    u = u - 0.0001
                    '--------------------------------------------------------------
                    If u >= (-100) Then
                        Wert3 = Calc.Wasserdampfsättigungsdruck_E(CSng(xx), CSng(u), CSng(py))
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    If u < (-100) Then
                        u = (-100)
                        Wert3 = yy - (1)
                        TextBox2.Text = String.Empty
                        Beep()
                    End If

                Loop While Wert3 >= yy
                ' Temperatures above 300 are pinned to 300 with the second box cleared; ab then
                ' carries the found temperature in °C into the results.
                If u > (300) Then
                    u = 300
                    TextBox2.Text = String.Empty
                    Beep()
                End If


                ab = u '°C


            End If

            ' Mode 12 works like mode 11 with Calc.Sätigungsdampfdichte: the humidity comes from
            ' the first entry, and the temperature is searched so that the function reaches the
            ' second entry.
            If RBK = 12 Then
                Dim u, yy As Double
                py = Wert3

                '-----------------------------------------------
                xx = Wert1 '%
                Dim cc As Double

                If xx < (0) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If xx > (100) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                '-----------------------------------------------

                cc = Wert2 'w/dl
                yy = cc


                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = Wert3 'hPa
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                ' With the absolute-humidity flag set, the target is divided by 0.437, e.g. 4.37
                ' gives 10. The pressure and absolute-humidity conversions are independent, so
                ' their order here has no effect.
                If IniFile.StrHW4Set.bUnitAbsHumi = 1 Then
                    yy = cc / (0.437) 'g/m³
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If yy < (0.01) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Same temperature search as mode 11: whole steps upward from -99, then 0.0001
                ' steps back, with -100 as the floor.
                u = (-100)
                Do
                    u = u + 1
                    '----------------------------------------------------------------------------
                    If u >= (-100) Then
                        Wert3 = Calc.Sätigungsdampfdichte(CSng(xx), CSng(u), CSng(py))
                    End If
                    '----------------------------------------------------------------------------
                    System.Windows.Forms.Application.DoEvents()
                Loop While Wert3 <= yy

                Do
                    u = u - 0.0001
                    '----------------------------------------------------------------------------
                    If u >= (-100) Then
                        Wert3 = Calc.Sätigungsdampfdichte(CSng(xx), CSng(u), CSng(py))
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    '-----------------------------------------------------------
                    If u < (-100) Then
                        u = (-100)
                        Wert3 = yy - (1)
                        TextBox2.Text = String.Empty
                        Beep()
                    End If
                    '-----------------------------------------------------------------------

                Loop While Wert3 >= yy
                If u > (300) Then
                    u = 300
                    TextBox2.Text = String.Empty
                    Beep()
                End If


                ' The found temperature replaces ab, so the results use it as °C.
                ab = u '°C


            End If

            ' Mode 13 treats the first entry as a target for Calc.Enthalpy and searches for the
            ' humidity between 0 and 100 that produces it.
            If RBK = 13 Then
                xx = Wert1 'h
                Dim u, yy As Double
                py = Wert3 'hPa
                '-----------------------------------------------
                u = xx 'h
                ' With bUnitEnthalpie = 1 the entry becomes (u - 7.68) / 0.4299, for example 29.175
                ' gives 50.
                If IniFile.StrHW4Set.bUnitEnthalpie = 1 Then u = (u - 7.68) / 0.4299 'Kcal/kg

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                yy = 0
                ' Coarse-then-fine humidity search as in mode 7, with 0 as the floor and 100 as
                ' the cap inside the loop.
                Do
                    yy = yy + 1


                    '-------------------------------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Enthalpy(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If
                Loop While Wert3 <= u

                Do
                    yy = yy - 0.0001

                    If yy >= (0) Then
                        Wert3 = Calc.Enthalpy(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    '--------------------------------------------------------------------------
                    If yy < (0) Then
                        yy = 0
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                    End If
                    '---------------------------------------------------
                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If
                Loop While Wert3 >= u

                ' Values above 100 are pinned to 100; in this mode it is the second box that is
                ' cleared.
                If yy > (100) Then
                    yy = 100
                    TextBox2.Text = String.Empty
                    Beep()
                End If
                '-----------------------------------------------
                xx = yy
            End If

            ' Mode 14 treats the first entry as a target for Calc.Volumeneinheit; only targets
            ' above 9999999999 are rejected, with no lower limit.
            If RBK = 14 Then

                xx = Wert1 'v
                Dim u, yy As Double
                py = Wert3 'hPa

                u = xx 'v

                ab = Wert2 '°C

                If IniFile.StrHW4Set.bUnitTemperature = 1 Then ab = (ab - 32) / (1.8)

                If u > (9999999999.0#) Then
                    TextBox1.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                If ab < (-100) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                If ab > (300) Then
                    TextBox2.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If


                '-----------------------------------------------

                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    py = (py)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    py = (py) / (0.029530046)
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    py = (py) / (0.014503775)
                End If

                If py < (0) Then
                    TextBox3.Text = String.Empty
                    Beep()
                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000058")
                    Return
                End If

                ' Same coarse-then-fine humidity search as mode 13, with 0 as the floor and 100 as
                ' the cap.
                yy = 0
                Do
                    yy = yy + 1


                    '---------------------------------------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Volumeneinheit(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()

                    If yy > (100) Then
                        Wert3 = u + (1)
                        yy = 200
                    End If
                Loop While Wert3 <= u

                Do
                    yy = yy - 0.0001
                    '---------------------------------------------------------------------------------------
                    If yy >= (0) Then
                        Wert3 = Calc.Volumeneinheit(CSng(yy), CSng(ab), CSng(py))
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    '---------------------------------------------------------------------------------------
                    If yy < (0) Then
                        yy = 0
                        Wert3 = u - (1)
                        TextBox1.Text = String.Empty
                        Beep()
                        '3746
                    End If

                    If yy > (100) Then
                        Wert3 = u - (1)
                        yy = 100 '3746
                        Beep()
                        TextBox1.Text = String.Empty
                    End If

                Loop While Wert3 >= u

                If yy > (100) Then
                    yy = 100
                    TextBox1.Text = String.Empty
                    Beep()
                End If
                '- -------------------------------------------------
                xx = yy
            End If

            ' Every result is computed from xx, ab and py as left by the mode branch that ran;
            ' when RBK is outside 1 to 14, no branch runs, so xx and py are still 0. Arguments are
            ' narrowed to Single before each Calc call.
            Dim z As Double = Calc.Meereshöhe(CSng(py))
            Dim Tp As Double = Calc.NASS(CSng(xx), CSng(ab), CSng(py))
            ' PD is the difference between the temperature and the NASS result, both in °C at this
            ' point.
            Dim PD As Double = ab - Tp
            Dim Tf As Double = Calc.DewPoint(CSng(xx), CSng(ab))
            Dim FP As Double = Calc.FrostPoint(xx, CSng(ab))
            Dim w_dl As Double = Calc.Wassergehalt_dl(CSng(xx), CSng(ab), CSng(py))
            Dim w_f As Double = Calc.Wassergehalt_f(CSng(xx), CSng(ab), CSng(py))
            Dim w_ft As Double = Calc.Wassergehalt_ft(CSng(xx), CSng(ab), CSng(py))
            Dim e As Double = Calc.Wasserdampfpartialdruck(CSng(xx), CSng(ab), CSng(py))
            Dim es As Double = Calc.Wasserdampfsättigungsdruck_E(CSng(xx), CSng(ab), CSng(py))
            Dim Sd As Double = Calc.Sätigungsdampfdichte(CSng(xx), CSng(ab), CSng(py))
            Dim h As Double = Calc.Enthalpy(CSng(xx), CSng(ab), CSng(py))
            Dim v As Double = Calc.Volumeneinheit(CSng(xx), CSng(ab), CSng(py))

            ' Altitude back to feet when that flag is set, e.g. 304.8 m / 0.3048 = 1000 ft.
            If IniFile.StrHW4Set.bUnitAltitude = 1 Then
                z = z / (0.3048) 'NN + ft
            End If


            ' Keeps Tf in °C before any Fahrenheit conversion; it later decides whether the frost
            ' point label shows a number.
            Dim Temp_Tf0 As Double = Tf

            Dim Temp_Tp0 As Double = Tp
            If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                ab = ab * 1.8 + (32) 'Ft
                Tp = Tp * 1.8 + (32) 'F
                ' A difference gets only the 1.8 factor and no 32 offset: 10 °C of difference is
                ' 18 °F.
                PD = PD * 1.8 'F
                Tf = Tf * 1.8 + (32) 'F
                FP = FP * 1.8 + (32) 'F
            End If

            ' py0 and e0 are copied before the conversions below, so the altitude range test and
            ' the py0 - e0 tests work in hPa whatever pressure unit is displayed.
            Dim py0 As Double = py
            Dim e0 As Double = e

            If IniFile.StrHW4Set.bUnitPressure = 0 Then
                py0 = py 'hPa
                e0 = e
            End If
            ' Conversion back for display, e.g. 1013.25 hPa × 0.029530046 ≈ 29.92.
            If IniFile.StrHW4Set.bUnitPressure = 1 Then
                py = py * 0.029530046 'in/Hg
                e = e * 0.029530046 'e in in Hg
                es = es * 0.029530046 's in in Hg
            End If

            If IniFile.StrHW4Set.bUnitPressure = 2 Then
                py = py * 0.014503775 'psi

                e = e * 0.014503775 'e psi
                es = es * 0.014503775 'e psi
            End If

            If IniFile.StrHW4Set.bUnitAbsHumi = 0 Then
                'g/m³
                w_dl = w_dl 'w/dl in g/m³
                Sd = Sd 'Sd in g/m³
            End If
            ' Reverse of the input division by 0.437: 10 becomes 4.37.
            If IniFile.StrHW4Set.bUnitAbsHumi = 1 Then
                'g/m³
                w_dl = w_dl * 0.437 'Sd and w/dl -> g/m³
                Sd = Sd * 0.437 'Sd and w/dl -> g/m³
            End If


            If IniFile.StrHW4Set.bUnitConcentration = 0 Then
                'Vol%
                w_f = w_f 'w/f ->Vol%
                w_ft = w_ft 'w/ft ->Vol%
            End If

            ' Reverse of the input division by 7: 10 becomes 70.
            If IniFile.StrHW4Set.bUnitConcentration = 1 Then
                'g/kg
                w_f = w_f * 7 'w/f g/kg
                w_ft = w_ft * 7 'w/ft g/kg
            End If

            If IniFile.StrHW4Set.bUnitEnthalpie = 0 Then
                'kJ/kg'k
                h = h 'h kJ/kg'k
            End If
            ' The inverse of the enthalpy input formula, for example 50 gives 29.175.
            If IniFile.StrHW4Set.bUnitEnthalpie = 1 Then
                'kcal/kg
                h = 0.4299 * h + (7.68) 'h kJ/kg'k
            End If

            ' Humidities under 0.1 get five decimals so small search results stay visible, e.g.
            ' 0.05 shows as "0.05000"; others get two.
            If xx < 0.1 Then
                lbl_resH.Text = Format(xx, "0.00000")
            Else
                lbl_resH.Text = Format(xx, "0.00")
            End If

            lbl_resT.Text = Format(ab, "0.00")
            lbl_resP.Text = Format(py, "0.00") '
            'Überhöhe passend
            lbl_resMM.Text = Format(z, "0.00")
            ' The altitude is replaced by language entry "000051" when the hPa pressure lies
            ' outside 230 to 1014; both limits themselves still show the number.
            If py0 > 1014 Or py0 < 230 Then
                lbl_resMM.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051")
            End If
            lbl_resNt.Text = Format(Tp, "0.00")
            lbl_resPD.Text = Format(PD, "0.00")
            lbl_resTp.Text = Format(Tf, "0.00")
            lbl_resFp.Text = Format(FP, "0.00")
            ' The frost point is replaced by entry "000051" when Tf in °C is above zero; at
            ' exactly 0 the number is shown.
            If Temp_Tf0 > 0 Then
                lbl_resFp.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051") 'Frostpunkt nur bei (-)true
            End If

            lbl_resW.Text = Format(w_dl, "0.00")
            lbl_resWft.Text = Format(w_f, "0.00")
            ' When the Wasserdampfpartialdruck result is at least the total pressure (both in
            ' hPa), this label and the three below that repeat the test show entry "000051"
            ' instead of a number.
            If (py0 - e0) <= 0 Then
                lbl_resWft.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051")
            End If

            lbl_resWt.Text = Format(w_ft, "0.00")
            If (py0 - e0) <= 0 Then
                lbl_resWt.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051")
            End If
            lbl_resWp.Text = Format(e, "0.00")
            lbl_resWs.Text = Format(es, "0.00")
            lbl_resSD.Text = Format(Sd, "0.00")
            lbl_resE.Text = Format(h, "0.00")
            If (py0 - e0) <= 0 Then
                lbl_resE.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051")
            End If
            lbl_resV.Text = Format(v, "0.00")
            If (py0 - e0) <= 0 Then
                lbl_resV.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000051")
            End If

            ' The final status entry is set only after every label has been written, so it marks a
            ' completed calculation.
            StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000057")


        Catch ex As Exception
            ' Any exception ends the calculation and is passed to Var.Event_Logg with its message
            ' and stack trace. Labels written before the failure keep their new text, and the
            ' status bar keeps its last text.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
