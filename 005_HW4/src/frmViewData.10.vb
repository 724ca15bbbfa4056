' Computes descriptive statistics for the logged measurement columns and shows them as text on a
' statistics tab. Both CalculateStatistik overloads read sub-items 1 and 2 of each row as date and
' time and treat every sub-item from index 3 on as a value column. They accept only cells that
' CheckFloat recognises as plain decimals. Each returns a tsStatistik holding, per column, minimum
' and maximum with their timestamps, count, mean, sample standard deviation and mean kinetic
' temperature. One overload covers a row range of one ListView; the other covers a time window
' across all tables in lwDataTables. GenerateStatistik runs the row-range version over a whole
' table, formats the result as lines and shows them in a tab it creates once and then reuses.
Imports System.Text.RegularExpressions
Imports C1.Win.C1Chart
Imports ZedGraph
Imports System.Runtime.InteropServices
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Styles
Imports MigraDocCore.DocumentObjectModel.Tables

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region " Calculate Statistik of Table "

    ''' <summary>
    ''' Works in three passes over rows First to Last inclusive: first extremes, sums and counts,
    ''' then mean kinetic temperature for temperature columns, then squared deviations from the
    ''' mean. Result arrays are sized from the sub-item count of row 0, so that row must exist with
    ''' the full layout. The local sum arrays have four slots. Any exception is logged and Nothing
    ''' is returned.
    ''' </summary>
    Private Function CalculateStatistik(ByRef Table As ListView, ByVal First As Integer, ByVal Last As Integer) As tsStatistik
        Try

            Dim i As Integer
            Dim j As Integer
            Dim MKT(3) As Double
            Dim SquareSum(3) As Double
            Dim MKTMW As Single
            Dim DataCount As Integer
            Dim MKTSum As Double

            ' Activation energy is reread from the settings on every call, so a changed setting
            ' applies to the next calculation.
            ACT_ENERGY = IniFile.StrHW4Set.ActivationEnergy

            CalculateStatistik = New tsStatistik
            ' Removing the three leading non-value sub-items gives the number of value columns;
            ' for example, 6 sub-items give 3 columns, indices 0 to 2.
            i = Table.Items(0).SubItems.Count - 3
            With CalculateStatistik
                ReDim .MaxTime(i - 1)
                ReDim .MaxValue(i - 1)
                ReDim .MinTime(i - 1)
                ReDim .MinValue(i - 1)
                ReDim .Mittelwert(i - 1)
                ReDim .StdAbweichung(i - 1)
                ReDim .MKT(i - 1)
                ReDim .Length(i - 1)
                ' Extremes start at the opposite ends of the Single range so the first valid value
                ' replaces both. A column without any valid value keeps these starting values and
                ' unset times.
                For j = 0 To i - 1
                    .MaxValue(j) = Single.MinValue
                    .MinValue(j) = Single.MaxValue
                Next
                For i = First To Last
                    ' Here the value-column count comes from the header columns, not from the
                    ' row's sub-items.
                    j = Table.Columns.Count - 3
                    For j = 0 To j - 1
                        ' Empty or non-numeric cells are skipped and not counted, so each column
                        ' keeps its own Length.
                        If CheckFloat(Table.Items(i).SubItems(j + 3).Text) Then
                            If RoVal(Table.Items(i).SubItems(j + 3).Text) > .MaxValue(j) Then
                                .MaxValue(j) = RoVal(Table.Items(i).SubItems(j + 3).Text)
                                ' Date and time text are joined and parsed by CDate. Only a
                                ' strictly greater value moves the maximum, so on ties the first
                                ' row in table order keeps its timestamp.
                                .MaxTime(j) = CDate(Table.Items(i).SubItems(1).Text & " " & Table.Items(i).SubItems(2).Text)
                            End If
                            If RoVal(Table.Items(i).SubItems(j + 3).Text) < .MinValue(j) Then
                                .MinValue(j) = RoVal(Table.Items(i).SubItems(j + 3).Text)
                                .MinTime(j) = CDate(Table.Items(i).SubItems(1).Text & " " & Table.Items(i).SubItems(2).Text)
                            End If
                            ' The local MKT array collects the plain sum used for the mean further
                            ' down, not kinetic temperature terms.
                            MKT(j) = MKT(j) + RoVal(Table.Items(i).SubItems(j + 3).Text)
                            .Length(j) += 1
                        End If
                    Next
                Next
                For Each Col As ColumnHeader In Table.Columns
                    ' A temperature column is recognised by a unit marker after the first
                    ' character of its header, since IndexOf must be above 0. "0C" is accepted as
                    ' well as the degree-sign form.
                    If Col.Text.IndexOf("°C") > 0 Or Col.Text.IndexOf("0C") > 0 Then
                        MKTSum = 0
                        DataCount = 0
                        For i = First To Last
                            If CheckFloat(Table.Items(i).SubItems(Col.Index).Text) Then
                                MKTMW = RoVal(Table.Items(i).SubItems(Col.Index).Text)
                                ' Each reading is turned into kelvin with offset 273.16 and
                                ' contributes exp(-E/(R·T)) to the sum.
                                MKTSum = MKTSum + System.Math.Exp(-ACT_ENERGY / (GAS_CONST * (RoVal(Table.Items(i).SubItems(Col.Index).Text) + 273.16)))
                                DataCount += 1
                            End If
                        Next
                        ' Inverts the averaged exponential back to °C and stores it at header
                        ' index minus 3. Example: if every reading is 25, the average is
                        ' exp(-E/(R·298.16)), the logarithm cancels the exponent and the result is
                        ' exactly 25.
                        .MKT(Col.Index - 3) = (-ACT_ENERGY / GAS_CONST / System.Math.Log(MKTSum / DataCount) - 273.16)
                    ElseIf Col.Text.IndexOf("°F") > 0 Or Col.Text.IndexOf("0F") > 0 Then
                        MKTSum = 0
                        DataCount = 0
                        For i = First To Last
                            If CheckFloat(Table.Items(i).SubItems(Col.Index).Text) Then
                                ' Fahrenheit readings are converted to Celsius before the
                                ' exponent, e.g. 77 °F becomes (77-32)/1.8 = 25 °C.
                                MKTSum = MKTSum + System.Math.Exp(-ACT_ENERGY / (GAS_CONST * (((RoVal(Table.Items(i).SubItems(Col.Index).Text) - 32) / 1.8) + 273.16)))
                                DataCount += 1
                            End If
                        Next
                        ' The Celsius result is converted back, so a column reading 77 °F
                        ' throughout yields an MKT of 77.
                        .MKT(Col.Index - 3) = (-ACT_ENERGY / GAS_CONST / System.Math.Log(MKTSum / DataCount) - 273.16) * 1.8 + 32
                    End If
                Next
                For j = 0 To .Mittelwert.Length - 1
                    ' Each mean uses that column's own count of valid cells. For example, values 1
                    ' and 3 give sum 4, count 2, mean 2.
                    .Mittelwert(j) = MKT(j) / .Length(j)
                Next
                ' The deviation pass has to follow the mean calculation, because each term uses
                ' the finished mean.
                For i = First To Last
                    j = Table.Items(i).SubItems.Count - 3
                    For j = 0 To j - 1
                        If CheckFloat(Table.Items(i).SubItems(j + 3).Text) Then
                            SquareSum(j) = SquareSum(j) + System.Math.Abs(RoVal(Table.Items(i).SubItems(j + 3).Text) - .Mittelwert(j)) ^ 2
                        End If
                    Next
                Next
                For j = 0 To .Mittelwert.Length - 1
                    ' Sample standard deviation divides by n-1. For 1 and 3 the squared deviations
                    ' are 1 and 1, so 2/1 = 2 and the root is about 1.414.
                    .StdAbweichung(j) = System.Math.Sqrt(SquareSum(j) / (.Length(j) - 1))
                Next
            End With
        Catch Ex As Exception
            Event_Logg(Ex.Message, Ex.StackTrace)
            CalculateStatistik = Nothing
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Accepts an optional minus sign, digits, and an optional fraction after a dot or comma, with
    ''' surrounding spaces trimmed. "-12,5" and " 3.0 " pass; ".5", "1e3", "+4" and empty text fail.
    ''' On an exception, e.g. Nothing as input, it logs and returns the default False.
    ''' </summary>
    Private Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            CheckFloat = Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")
        Catch Ex As Exception
            Event_Logg(Ex.Message, Ex.StackTrace)
        Finally
        End Try
    End Function


    ''' <summary>
    ''' Gathers statistics from every loaded table for rows whose timestamp lies between First and
    ''' Last, both inclusive. Extremes, sums and MKT exponentials are collected in one pass and
    ''' deviations in a second. All arrays have three fixed slots, so more value columns raise an
    ''' index error that ends in Nothing. MKT recognises only the degree-sign unit spellings here.
    ''' </summary>
    Private Function CalculateStatistik(ByVal First As DateTime, ByVal Last As DateTime) As tsStatistik

        Try


            Dim i As Integer
            Dim j As Integer
            Dim Time As DateTime
            Dim MKT(2) As Double
            Dim MKTSum(2) As Double
            Dim Sum(2) As Double
            Dim Value As Single
            Dim Item As ListViewItem


            ACT_ENERGY = IniFile.StrHW4Set.ActivationEnergy

            CalculateStatistik = New tsStatistik
            With CalculateStatistik
                ReDim .MaxTime(2)
                ReDim .MaxValue(2)
                ReDim .MinTime(2)
                ReDim .MinValue(2)
                ReDim .Mittelwert(2)
                ReDim .StdAbweichung(2)
                ReDim .Length(2)
                ReDim .MKT(2)
                For i = 0 To 2
                    .MaxValue(i) = Single.MinValue
                    .MinValue(i) = Single.MaxValue
                Next
                For j = 0 To lwDataTables.Length - 1
                    For Each Item In lwDataTables(j).Items
                        ' A row whose date or time text cannot be parsed throws here and ends the
                        ' whole calculation with Nothing.
                        Time = CDate(Item.SubItems(1).Text & " " & Item.SubItems(2).Text)
                        If Time >= First And Time <= Last Then
                            For i = 3 To lwDataTables(j).Columns.Count - 1
                                If CheckFloat(Item.SubItems(i).Text) Then
                                    .Length(i - 3) += 1
                                    Value = RoVal(Item.SubItems(i).Text)
                                    If Value > .MaxValue(i - 3) Then
                                        .MaxValue(i - 3) = Value
                                        .MaxTime(i - 3) = CDate(Item.SubItems(1).Text & " " & Item.SubItems(2).Text)
                                    End If
                                    If Value < .MinValue(i - 3) Then
                                        .MinValue(i - 3) = Value
                                        .MinTime(i - 3) = CDate(Item.SubItems(1).Text & " " & Item.SubItems(2).Text)
                                    End If
                                    Sum(i - 3) += Value
                                    ' The exponential term uses each table's own header to pick
                                    ' the unit. A column without a unit marker leaves its MKTSum
                                    ' at zero.
                                    If lwDataTables(j).Columns(i).Text.IndexOf("°C") > 0 Then
                                        MKTSum(i - 3) += System.Math.Exp(-ACT_ENERGY / (GAS_CONST * (Value + 273.16)))
                                    ElseIf lwDataTables(j).Columns(i).Text.IndexOf("°F") > 0 Then
                                        MKTSum(i - 3) += System.Math.Exp(-ACT_ENERGY / (GAS_CONST * (((Value - 32) / 1.8) + 273.16)))
                                    End If
                                End If
                            Next
                        End If
                    Next
                Next
                ' Final values follow the column layout of the first table, so all tables must
                ' share it. Count minus 4 is the last value index; for example, 6 columns give
                ' indices 0 to 2.
                For i = 0 To lwDataTables(0).Columns.Count - 4
                    .Mittelwert(i) = Sum(i) / .Length(i)
                    If lwDataTables(0).Columns(i + 3).Text.IndexOf("°C") > 0 Then
                        .MKT(i) = (-ACT_ENERGY / GAS_CONST / System.Math.Log(MKTSum(i) / .Length(i)) - 273.16)
                    ElseIf lwDataTables(0).Columns(i + 3).Text.IndexOf("°F") > 0 Then
                        .MKT(i) = ((-ACT_ENERGY / GAS_CONST / System.Math.Log(MKTSum(i) / .Length(i)) - 273.16) * 1.8 + 32)
                    End If
                Next
                ' The second pass repeats the same time filter so the deviations cover exactly the
                ' counted rows. Here the local MKT array holds the squared-deviation sums.
                For j = 0 To lwDataTables.Length - 1
                    For Each Item In lwDataTables(j).Items
                        Time = CDate(Item.SubItems(1).Text & " " & Item.SubItems(2).Text)
                        If Time >= First And Time <= Last Then
                            For i = 3 To Item.SubItems.Count - 1
                                If CheckFloat(Item.SubItems(i).Text) Then
                                    MKT(i - 3) = MKT(i - 3) + System.Math.Abs(RoVal(Item.SubItems(i).Text) - .Mittelwert(i - 3)) ^ 2
                                End If
                            Next
                        End If
                    Next
                Next
                For j = 0 To .Mittelwert.Length - 1
                    ' Same n-1 sample formula as the row-range overload, using the per-column
                    ' counts from the first pass.
                    .StdAbweichung(j) = System.Math.Sqrt(MKT(j) / (.Length(j) - 1))
                Next
            End With
        Catch Ex As Exception
            Event_Logg(Ex.Message, Ex.StackTrace)
            CalculateStatistik = Nothing
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Builds the statistics text for one whole table and shows it on the statistics tab. Name
    ''' becomes the first line, and device and process details come from GetHeaderInfo over the
    ''' Header text box lines.
    ''' </summary>
    Private Sub GenerateStatistik(ByRef Table As ListView, ByRef Header As TextBox, ByVal Name As String)

        Dim aHeader(13) As String
        Dim Statistik As tsStatistik
        Dim Info As tsHeaderInfo
        Dim S_Header As String
        Dim S_FileName As String
        Dim S_TimeDateCol As String
        Dim S_Info As String
        Dim S_MaxValue As String
        Dim S_MinValue As String
        Dim S_MEANValue As String
        Dim S_StandartVariance As String
        Dim S_MKT As String
        Dim S_Datas As String
        Dim S_Table As String
        Dim S_Statist As String
        Try

            ' Labels are read from the language file, so the output follows the selected interface
            ' language. Key 000203 also serves as the tab title.
            S_Datas = INI.ReadLanguageFile("[form.frmViewData]", "000700")
            S_Table = INI.ReadLanguageFile("[form.frmViewData]", "000701")
            S_MinValue = INI.ReadLanguageFile("[form.frmViewData]", "000702")
            S_MaxValue = INI.ReadLanguageFile("[form.frmViewData]", "000703")
            S_MEANValue = INI.ReadLanguageFile("[form.frmViewData]", "000704")
            S_StandartVariance = INI.ReadLanguageFile("[form.frmViewData]", "000705")
            S_Statist = INI.ReadLanguageFile("[form.frmViewData]", "000203")
            S_Header = INI.ReadLanguageFile("[form.frmViewData]", "000706")
            S_FileName = INI.ReadLanguageFile("[form.frmViewData]", "000707")
            S_TimeDateCol = INI.ReadLanguageFile("[form.frmViewData]", "000708")
            S_Info = INI.ReadLanguageFile("[form.frmViewData]", "000709")
            S_MKT = INI.ReadLanguageFile("[form.frmViewData]", "000710")

            ' Covers the whole table, rows 0 to Count - 1. If the calculation returns Nothing, the
            ' first use of Statistik below throws, the Catch logs it and the tab is left
            ' unchanged.
            Statistik = CalculateStatistik(Table, 0, Table.Items.Count - 1)
            aHeader(0) = Name
            Info = GetHeaderInfo(Header.Lines)
            aHeader(1) = INI.ReadLanguageFile("[form.frmViewData]", "000022") & ": " & Info.ProzessName
            aHeader(2) = INI.ReadLanguageFile("[form.frmViewData]", "000023") & ": " & Info.DeviceName
            aHeader(3) = INI.ReadLanguageFile("[form.frmViewData]", "000024") & ": " & Info.DeviceVersion
            aHeader(4) = INI.ReadLanguageFile("[form.frmViewData]", "000025") & ": " & Info.DeviceSerialNr
            aHeader(5) = INI.ReadLanguageFile("[form.frmViewData]", "000026") & ": " & Info.ProbeInfo
            ' The count shown is the number of valid values in the first value column only.
            aHeader(6) = S_Datas & ": " & CStr(Statistik.Length(0)) & " " & S_Table
            aHeader(7) = ""
            ' Each value column adds a fixed block of lines: title, min and max with timestamps,
            ' mean and standard deviation to three decimals, then MKT. Later blocks start with
            ' their own blank separator, while the first block uses element 7.
            If Table.Columns.Count >= 4 Then
                aHeader(8) = Table.Columns(3).Text
                aHeader(9) = S_MinValue & ": " & CStr(Statistik.MinValue(0)) & "  (" & CStr(Statistik.MinTime(0)) & ")"
                aHeader(10) = S_MaxValue & ": " & CStr(Statistik.MaxValue(0)) & "  (" & CStr(Statistik.MaxTime(0)) & ")"
                aHeader(11) = S_MEANValue & ": " & Format(Statistik.Mittelwert(0), "0.000")
                aHeader(12) = S_StandartVariance & ": " & Format(Statistik.StdAbweichung(0), "0.000")
                ' MKT is shown only when a degree sign follows the first character of the header.
                ' Otherwise an empty line keeps the block length fixed.
                If Table.Columns(3).Text.IndexOf("°") > 0 Then
                    aHeader(13) = S_MKT & ": " & Format(Statistik.MKT(0), "0.000")
                Else : aHeader(13) = ""
                End If
            End If
            If Table.Columns.Count >= 5 Then
                ' ReDim Preserve grows the array from 14 to 21 elements and keeps the lines
                ' already written.
                ReDim Preserve aHeader(20)
                aHeader(14) = ""
                aHeader(15) = Table.Columns(4).Text
                aHeader(16) = S_MinValue & ": " & CStr(Statistik.MinValue(1)) & "  (" & CStr(Statistik.MinTime(1)) & ")"
                aHeader(17) = S_MaxValue & ": " & CStr(Statistik.MaxValue(1)) & "  (" & CStr(Statistik.MaxTime(1)) & ")"
                aHeader(18) = S_MEANValue & ": " & Format(Statistik.Mittelwert(1), "0.000")
                aHeader(19) = S_StandartVariance & ": " & Format(Statistik.StdAbweichung(1), "0.000")
                If Table.Columns(4).Text.IndexOf("°") > 0 Then
                    aHeader(20) = S_MKT & ": " & Format(Statistik.MKT(1), "0.000")
                Else : aHeader(20) = ""
                End If
            End If
            ' At least six columns are required, and any further columns are not shown.
            If Table.Columns.Count >= 6 Then
                ' Grows the array from 21 to 28 elements for the third block.
                ReDim Preserve aHeader(27)
                aHeader(21) = ""
                aHeader(22) = Table.Columns(5).Text
                aHeader(23) = S_MinValue & ": " & CStr(Statistik.MinValue(2)) & "  (" & CStr(Statistik.MinTime(2)) & ")"
                aHeader(24) = S_MaxValue & ": " & CStr(Statistik.MaxValue(2)) & "  (" & CStr(Statistik.MaxTime(2)) & ")"
                aHeader(25) = S_MEANValue & ": " & Format(Statistik.Mittelwert(2), "0.000")
                aHeader(26) = S_StandartVariance & ": " & Format(Statistik.StdAbweichung(2), "0.000")
                If Table.Columns(5).Text.IndexOf("°") > 0 Then
                    aHeader(27) = S_MKT & ": " & Format(Statistik.MKT(2), "0.000")
                Else : aHeader(27) = ""
                End If
            End If

            ' The table is passed as a one-element array with index 0. The full DateTime range
            ' puts no time limit on it.
            Call AddAlarmStatistic(New ListView() {Table}, New Integer() {0}, aHeader, DateTime.MinValue, DateTime.MaxValue)
            ' The tab and its text box are created only once and kept in form fields; later calls
            ' only replace the text. The fixed-width Courier New font keeps the label lines
            ' aligned.
            If StatisticTab Is Nothing Then
                StatisticText = New TextBox()
                StatisticText.Multiline = True
                StatisticText.Dock = System.Windows.Forms.DockStyle.Fill
                StatisticText.ReadOnly = True
                StatisticText.BackColor = System.Drawing.Color.White
                StatisticText.ScrollBars = ScrollBars.Vertical
                StatisticText.Font = New System.Drawing.Font("Courier New", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                StatisticTab = New TabPage(S_Statist)
                StatisticTab.Tag = "STA-TAB"
                StatisticTab.Controls.Add(StatisticText)
                TabControl1.Controls.Add(StatisticTab)
            End If
            ' Assigning Lines replaces the whole previous content, and the tab is then brought to
            ' the front.
            StatisticText.Lines = aHeader
            TabControl1.SelectedTab = StatisticTab
        Catch Ex As Exception
            Event_Logg(Ex.Message, Ex.StackTrace)
        Finally
        End Try
    End Sub


#End Region


End Class
