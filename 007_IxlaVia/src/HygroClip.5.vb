' Models parts of a HygroClip device's memory and status as nested classes that exchange
' semicolon-separated text with the device. On the read side, SetData turns the reply to
' ReadCommand into bytes or strings. On the write side, WriteCommand returns command names that
' pair index by index with the payload lines from GetData. DeviceSensorData keeps a byte image of
' a memory region, and its WriteMode picks which regions are sent, either as 26-byte decimal lines
' for "EWR" or as 52-byte hex lines for "HWR". The same image feeds a humidity chain that must run
' in order: CalcH0 scales a raw count, CalcA1 applies DefaultValues, CalcA2 applies AdjustValues,
' and CalcTK reads a temperature-compensation grid held in the image from byte 1051, with the
' Simulation properties rerunning this chain.
Imports System.ComponentModel
Partial Public Class HygroClip
    Inherits DeviceBase

    Partial Public Class DeviceSensorData
        Implements IReadProperty, IWriteProperty

        ''' <summary>
        ''' Fixed simulated ADC count; only SimulationHub's setter uses it, passing it through
        ''' CalcH0 to rebuild the raw value.
        ''' </summary>
        Private m_SimulationCount As Integer = 20000
        ''' <summary>
        ''' Temperature in degrees handed to CalcTK whenever the simulated chain is rerun.
        ''' </summary>
        Private m_SimulationTemp As Single = 23
        ''' <summary>
        ''' Backing value of SimulationHub, which also sets the span CalcH0 uses on every call,
        ''' simulated or not.
        ''' </summary>
        Private m_SimulationHub As Single = 10

        ''' <summary>
        ''' Chooses both the command list of WriteCommand and the regions GetData sends, and the
        ''' device gets one payload per command only when the two agree in count. The _HRD members
        ''' use "HWR" with hex lines of 52 bytes; the others use "EWR" with decimal lines of 26
        ''' bytes.
        ''' </summary>
        Enum eWriteMode
            OHNE_GEW_UND_TRIM
            WRITE_ALL
            WRITE_TK
            WRITE_DEFAULT
            OHNE_ERFASSTE_PUNKTE
            WRITE_ALL_HRD
            OHNE_GEW_UND_TRIM_HRD
        End Enum


        ''' <summary>
        ''' Byte image of the device region. WRITE_ALL sends Data(i) to address 256 + i, so index 17
        ''' is address 273. The temperature-compensation grid read by CalcTK starts at index 1051.
        ''' </summary>
        Dim Data(LENGTH - 1) As Byte

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public Property SimulationHub() As Single
            Get
                Return m_SimulationHub
            End Get
            Set(ByVal value As Single)
                m_SimulationHub = value
                ' Changing the span reruns the whole chain: CalcH0 turns the fixed count into a
                ' new raw value, and the SimulationRohwert setter then recomputes every derived
                ' value.
                SimulationRohwert = CalcH0(m_SimulationCount)
            End Set
        End Property

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public Property SimulationRohwert() As Single
            Get
                Return m_SimulationRohwert
            End Get
            Set(ByVal value As Single)
                ' Each step works on the sum of the steps before it, so the order is fixed. A1
                ' works on the raw value, A2 on raw + A1, and TK on raw + A1 + A2 at the simulated
                ' temperature; the result adds all four.
                m_SimulationRohwert = value
                m_SimulationWerkJustierung = CalcA1(m_SimulationRohwert)
                m_SimulationJustierung = CalcA2(m_SimulationRohwert + m_SimulationWerkJustierung)
                m_SimulationTempKomp = CalcTK(m_SimulationRohwert + m_SimulationWerkJustierung + m_SimulationJustierung, m_SimulationTemp)
                m_SimulationHumiResult = m_SimulationRohwert + m_SimulationWerkJustierung + m_SimulationJustierung + m_SimulationTempKomp
            End Set
        End Property

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimulationWerkJustierung() As Single
            Get
                Return m_SimulationWerkJustierung
            End Get
        End Property

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimulationJustierung() As Single
            Get
                Return m_SimulationJustierung
            End Get
        End Property

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimulationTempKomp() As Single
            Get
                Return m_SimulationTempKomp
            End Get
        End Property

        <Category("Simulation"), System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property SimulationHumiResult() As Single
            Get
                Return m_SimulationHumiResult
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore(), Browsable(False)> _
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Reads LENGTH bytes from ADDRESS; the "000" format pads to at least three digits
                ' and prints larger numbers in full.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Count is an upper bound, so the EWR array holds Count + 1 entries. For
                ' OHNE_GEW_UND_TRIM, 38 + 13 + 1 = 52 gives 53 commands, matching the 39 lines of
                ' the first part and the 14 of the second in GetData.
                Dim Count As Integer
                If WriteMode = eWriteMode.OHNE_GEW_UND_TRIM Then
                    Count = Math.Floor(1012 / 26) + Math.Floor(352 / 26) + 1             '38+13+1
                ElseIf WriteMode = eWriteMode.WRITE_ALL Then
                    ' Floor(1391 / 26) = 53 gives 54 lines, room for 54 × 26 = 1404 bytes.
                    Count = Math.Floor(1391 / 26)  '53
                ElseIf WriteMode = eWriteMode.WRITE_TK Then
                    ' 13 + 1 = 14 gives 15 commands: 14 grid lines plus the single-byte write that
                    ' GetData appends for address 273.
                    Count = Math.Floor(340 / 26) + 1       '13+1
                ElseIf WriteMode = eWriteMode.WRITE_DEFAULT Then
                    Count = Math.Floor(203 / 26)           '7 
                ElseIf WriteMode = eWriteMode.OHNE_ERFASSTE_PUNKTE Then
                    Count = Math.Floor(421 / 26) + Math.Floor(369 / 26) + 1   '16+14+1
                ElseIf WriteMode = eWriteMode.WRITE_ALL_HRD Then
                    ' Hex mode packs 52 bytes per line: Floor(1392 / 52) = 26 gives 27 "HWR"
                    ' commands, one per GetData line.
                    Dim HrdValue(Math.Floor(1392 / 52)) As String
                    For i As Integer = 0 To HrdValue.Length - 1
                        HrdValue(i) = "HWR"
                    Next
                    Return HrdValue
                ElseIf WriteMode = eWriteMode.OHNE_GEW_UND_TRIM_HRD Then
                    ' 19 + 6 + 1 = 26 gives 27 commands: 20 hex lines for the first part and 7 for
                    ' the second.
                    Dim HrdValue(Math.Floor(1012 / 52) + Math.Floor(352 / 52) + 1) As String
                    For i As Integer = 0 To HrdValue.Length - 1
                        HrdValue(i) = "HWR"
                    Next
                    Return HrdValue
                End If
                Dim ReturnValue(Count) As String
                For Index As Integer = 0 To Count
                    ReturnValue(Index) = "EWR"
                Next
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' The reply must split into exactly LENGTH + 1 pieces, the last being the empty text after
        ''' the closing ";"; any other count leaves Data untouched without notice. Each piece is
        ''' parsed with Val and stored as a byte, so a value above 255 raises an overflow that the
        ''' Catch reports, and bytes stored before it stay.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim tmp() As String = DataString.Split(";")
                If tmp.Length = LENGTH + 1 Then
                    Dim Index As Integer = 0
                    While Index < tmp.Length - 1
                        Data(Index) = Val(tmp(Index))
                        Index += 1
                    End While
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Builds one payload line per WriteCommand entry. Decimal lines read "0;AAAA;b;...;", with
        ''' a four-digit address and up to 26 three-digit bytes. Hex lines are a four-digit address
        ''' followed by up to 52 two-digit bytes with no separators. Line n of a region starts at
        ''' its address + 26n (or 52n) and copies from its Data offset at the same step, and the
        ''' Exit For trims the last line at the region length.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Count As Integer
            ' Sized for OHNE_GEW_UND_TRIM (53 entries); most other modes ReDim it to their own
            ' line count.
            Dim ReturnValue(CInt(Math.Floor(1012 / 26) + Math.Floor(352 / 26) + 1)) As String
            Try

                If WriteMode = eWriteMode.OHNE_GEW_UND_TRIM Then
                    'Eine Zeile enthält 26 Reihen
                    Count = CInt(Math.Floor(1012 / 26) + 1)
                    Dim Line1 As Integer = CInt(Math.Floor(1012 / 26))
                    For Line As Integer = 0 To Line1
                        ReturnValue(Line) = "0;" & Format(PART1_ADDRESS + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= PART1_LENGTH) Then Exit For
                            ReturnValue(Line) &= Format(Data(26 * Line + Index + PART1_OFFSET), "000") & ";"
                        Next
                    Next
                    Line1 = CInt(Math.Floor(352 / 26))
                    For Line As Integer = 0 To Line1
                        ReturnValue(Line + Count) = "0;" & Format(PART2_ADDRESS + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= PART2_LENGTH) Then Exit For
                            ReturnValue(Line + Count) &= Format(Data(26 * Line + Index + PART2_OFFSET), "000") & ";"
                        Next
                    Next
                ElseIf WriteMode = eWriteMode.WRITE_TK Then
                    ReDim ReturnValue(CInt(Math.Floor(340 / 26) + 1))
                    Dim Line As Integer = 0
                    For Line = 0 To CInt(Math.Floor(340 / 26))
                        ReturnValue(Line) = "0;" & Format(TK_ONLY_ADDRESS + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= TK_ONLY_LENGTH) Then Exit For
                            ' Grid bytes come from Data index 1051, the same base CalcTK reads
                            ' from.
                            ReturnValue(Line) &= Format(Data(26 * Line + Index + 1051), "000") & ";"
                        Next
                    Next
                    ' After the For loop, Line equals 14, one past its last value, so this fills
                    ' the final slot with Data(17) written alone to address 273 (256 + 17).
                    ReturnValue(Line) = "0;273;" & Format(Data(17), "000") & ";"
                ElseIf WriteMode = eWriteMode.WRITE_DEFAULT Then
                    ReDim ReturnValue(Math.Floor(203 / 26) + 1)
                    Dim Line As Integer = 0
                    For Line = 0 To CInt(Math.Floor(203 / 26))
                        ReturnValue(Line) = "0;" & Format(DEFAULT_ADDRESS + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= DEFAULT_LENGTH) Then Exit For
                            ReturnValue(Line) &= Format(Data(26 * Line + Index + DEFAULT_OFFSET), "000") & ";"
                        Next
                    Next
                ElseIf WriteMode = eWriteMode.WRITE_ALL Then
                    ReDim ReturnValue(Math.Floor(1391 / 26))
                    Dim Line As Integer = 0
                    For Line = 0 To CInt(Math.Floor(1391 / 26))
                        ' Address 256 + 26·Line pairs with Data(26·Line + Index), so in this mode
                        ' Data(i) lands at 256 + i.
                        ReturnValue(Line) = "0;" & Format(256 + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= LENGTH) Then Exit For
                            ReturnValue(Line) &= Format(Data(26 * Line + Index), "000") & ";"
                        Next
                    Next
                ElseIf WriteMode = eWriteMode.OHNE_ERFASSTE_PUNKTE Then
                    'Eine Zeile enthält 26 Reihen
                    Count = CInt(Math.Floor(421 / 26) + 1)
                    Dim Line1 As Integer = CInt(Math.Floor(421 / 26))
                    For Line As Integer = 0 To Line1
                        ReturnValue(Line) = "0;" & Format(256 + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= OHNE_ERFASSTE1_LENGTH) Then Exit For
                            ' The first part starts at Data(0), address 256, so it needs no
                            ' offset.
                            ReturnValue(Line) &= Format(Data(26 * Line + Index + 0), "000") & ";"
                        Next
                    Next
                    Line1 = CInt(Math.Floor(369 / 26))
                    For Line As Integer = 0 To Line1
                        ' Count is 17 here, the number of lines the first part used.
                        ReturnValue(Line + Count) = "0;" & Format(OHNE_ERFASSTE2_ADDRESS + Line * 26, "0000") & ";"
                        For Index As Integer = 0 To 25
                            If (26 * Line + Index >= OHNE_ERFASSTE2_LENGTH) Then Exit For
                            ReturnValue(Line + Count) &= Format(Data(26 * Line + Index + OHNE_ERFASSTE2_OFFSET), "000") & ";"
                        Next
                    Next
                ElseIf WriteMode = eWriteMode.WRITE_ALL_HRD Then
                    ReDim ReturnValue(Math.Floor(1392 / 52))
                    Dim Line As Integer = 0
                    For Line = 0 To CInt(Math.Floor(1392 / 52))
                        ReturnValue(Line) = Format(256 + Line * 52, "X4")
                        For Index As Integer = 0 To 51
                            If (52 * Line + Index >= LENGTH) Then Exit For
                            ReturnValue(Line) &= Format(Data(52 * Line + Index), "X2")
                        Next
                    Next
                ElseIf WriteMode = eWriteMode.OHNE_GEW_UND_TRIM_HRD Then
                    'Eine Zeile enthält 52 Reihen
                    ReDim ReturnValue(CInt(Math.Floor(1012 / 52) + Math.Floor(352 / 52) + 1))
                    ' The second part starts after the 20 hex lines of the first.
                    Count = CInt(Math.Floor(1012 / 52) + 1)
                    Dim Line1 As Integer = CInt(Math.Floor(1012 / 52))
                    For Line As Integer = 0 To Line1
                        ReturnValue(Line) = Format(PART1_ADDRESS + Line * 52, "X4")
                        For Index As Integer = 0 To 51
                            If (52 * Line + Index >= PART1_LENGTH) Then Exit For
                            ReturnValue(Line) &= Format(Data(52 * Line + Index + PART1_OFFSET), "X2")
                        Next
                    Next
                    Line1 = CInt(Math.Floor(352 / 52))
                    For Line As Integer = 0 To Line1
                        ReturnValue(Line + Count) = Format(PART2_ADDRESS + Line * 52, "X4")
                        For Index As Integer = 0 To 51
                            If (52 * Line + Index >= PART2_LENGTH) Then Exit For
                            ReturnValue(Line + Count) &= Format(Data(52 * Line + Index + PART2_OFFSET), "X2")
                        Next
                    Next
                End If
                Return ReturnValue
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' On failure, the lines built so far are returned and later slots stay Nothing.
                Return ReturnValue
            End Try
        End Function

        ''' <summary>
        ''' Packs a signed value in tenths into one two's-complement byte. The value is scaled by
        ''' 10, rounded on conversion to Integer and clamped to ±127, so -2.3 becomes -23 and then
        ''' 233, and anything above 12.7 saturates at 127.
        ''' </summary>
        Private Function SingleToByte(ByVal Value As Single) As Byte
            Dim tmp As Integer = 10 * Value
            If (tmp > 127) Then tmp = 127
            If (tmp < -127) Then tmp = -127
            Dim tmp2 As SByte = CSByte(tmp)
            If (tmp2 >= 0) Then Return CByte(tmp2)
            Return CByte(256 + tmp2)
        End Function

        ''' <summary>
        ''' Reads a grid byte as a signed tenth: 0 to 127 stay positive and 128 to 255 map to -128
        ''' to -1, so 233 gives -23 and returns -2.3.
        ''' </summary>
        Private Function ByteToSingle(ByVal Value As Byte) As Single
            Dim tmp As SByte
            If Value < 128 Then
                tmp = CSByte(Value)
            Else
                tmp = CSByte(Value - 256)
            End If
            Return tmp / 10
        End Function


        ''' <summary>
        ''' Divides an ADC reading by the sum of TempImportance and TempOffset; the result is the T0
        ''' that CalcTemp takes.
        ''' </summary>
        Public Function CalcT0(ByVal ADCValue As Single) As Single
            Return ADCValue / (TempImportance + TempOffset)
        End Function

        ''' <summary>
        ''' Solves T0 = 100 · (1 + A·T + B·T²) for T, with A and B from PT100Koefficients, taking
        ''' the root with the + square root; T0 = 100 gives T = 0.
        ''' </summary>
        Public Function CalcTemp(ByVal T0 As Single) As Single
            Return (-100 * PT100Koefficients(0) + ((100 * PT100Koefficients(0)) ^ 2 - 400 * PT100Koefficients(1) * (100 - T0)) ^ 0.5) / _
                (200 * PT100Koefficients(1))
        End Function

        ''' <summary>
        ''' Maps a raw count onto a 0 to 100 scale. The count is divided by HumiImportance, and the
        ''' window 50 ± H, with H = SimulationHub / 2, is stretched to 0 to 100. With SimulationHub
        ''' 10, H is 5, so 45 gives 0, 50 gives 50 and 55 gives 100, while values outside the window
        ''' fall below 0 or above 100. A HumiImportance of 0 is replaced with 10 in the property
        ''' itself.
        ''' </summary>
        Public Function CalcH0(ByVal ADCValue As Integer) As Single
            If HumiImportance = 0 Then HumiImportance = 10
            Dim Result As Single = ADCValue / HumiImportance
            Dim H As Single = SimulationHub * 20 / 40.0
            Result = (Result - (50 - H)) * (100 / (2 * H))
            Return Result
        End Function

        ''' <summary>
        ''' Finds the factory correction for raw value H0 from DefaultValues, held in hundredths per
        ''' output percent. Node i sits at raw x = i - DefaultValues(i)/100 with correction y =
        ''' DefaultValues(i)/100, so x + y = i. Example: DefaultValues(20) = 150 and (21) = 100
        ''' place nodes at 18.5 and 20.0; if node 21 is the first reaching 19, H0 = 19 gives 1.5 −
        ''' 0.5 × (0.5 / 1.5) ≈ 1.33.
        ''' </summary>
        Public Function CalcA1(ByVal H0 As Single) As Single
            Dim X1 As Single
            Dim X2 As Single
            Dim Y1 As Single
            Dim Y2 As Single
            For i As Integer = 0 To 100
                If (CSng(i) - (DefaultValues(i) / 100) >= H0) Or (i = 100) Then
                    ' Stepping i back to 1 keeps index i - 1 in range when H0 lies below node 0,
                    ' so nodes 0 and 1 extrapolate there.
                    If i = 0 Then i = 1
                    X1 = CSng(i) - 1 - (DefaultValues(i - 1) / 100)
                    X2 = i - (DefaultValues(i) / 100)
                    Y1 = DefaultValues(i - 1) / 100
                    Y2 = DefaultValues(i) / 100
                    Exit For
                End If
            Next
            Return ((Y2 - Y1) / (X2 - X1)) * (H0 - X1) + Y1
        End Function

        ''' <summary>
        ''' Interpolates the user correction from AdjustValues, one entry in hundredths per whole
        ''' percent. The left index is clamped to 0..99 so index + 1 stays within 100, but Diff is
        ''' not clamped, so inputs outside 0 to 100 extrapolate along the first or last segment.
        ''' Example: H0 = 20.33 with AdjustValues(20) = 50 and (21) = 80 gives 0.5 + 0.3 × 0.33 ≈
        ''' 0.60.
        ''' </summary>
        Public Function CalcA2(ByVal H0 As Single) As Single
            Dim ReferenceValue As Integer
            If H0 > 0 And H0 < 100 Then
                ReferenceValue = Math.Floor(H0)
            Else
                If H0 >= 100 Then ReferenceValue = 99
                If H0 <= 0 Then ReferenceValue = 0
            End If
            Dim Index As Integer = ReferenceValue + 1
            Dim Diff As Single = H0 - ReferenceValue
            Return ((AdjustValues(Index) / 100 - AdjustValues(ReferenceValue) / 100) * Diff + AdjustValues(ReferenceValue) / 100)
        End Function

        ''' <summary>
        ''' Bilinear lookup in the temperature-compensation grid. Rows run every 10 degrees from
        ''' -100 to 200 (31 rows), and each holds 11 signed-tenth bytes for 0, 10, ... 100 %rh at
        ''' Data(1051 + 11·row + column). Both inputs are clamped first, and the left indices are
        ''' capped at 9 and 29 so the right and next-row neighbours stay inside the grid.
        ''' </summary>
        Public Function CalcTK(ByVal H1 As Single, ByVal Temp As Single) As Single
            If Temp > 200 Then Temp = 200
            If Temp < -100 Then Temp = -100
            If H1 > 100 Then H1 = 100
            If H1 < 0 Then H1 = 0
            Dim H1L, H1R As Integer                'Grenzen in H1, die als direkte Stützstellen übergeben werden
            Dim TempL, TempR As Integer            'Grenzen in Tmp, die als direkte Stützstellen übergeben werden

            H1L = Math.Max(0, Math.Floor(H1 / 10))
            If H1L >= 10 Then H1L = 9
            TempL = Math.Max(0, Math.Floor((Temp + 100) / 10))
            If TempL >= 30 Then TempL = 29

            Dim TK As Single
            Dim OLHWert, ORHWert, UNHWert, UNRHWert As Single
            Dim XWertNormiert, YWertNormiert As Single

            ' Example: H1 = 45 and Temp = 23 give column 4 and row 12, so these read Data(1187),
            ' Data(1188), Data(1198) and Data(1199), with fractions 0.5 and 0.3.
            OLHWert = ByteToSingle(Data(1051 + 11 * TempL + H1L))
            ORHWert = ByteToSingle(Data(1051 + 11 * TempL + H1L + 1))
            UNHWert = ByteToSingle(Data(1051 + 11 * (TempL + 1) + H1L))
            UNRHWert = ByteToSingle(Data(1051 + 11 * (TempL + 1) + H1L + 1))

            ' Both fractions are measured from the left indices, so a capped index (100 %rh,
            ' 200 degrees) takes its right neighbour in full. Example: -23 gives TempL 7 (-30
            ' degrees) and fraction 0.7; -10 gives TempL 9 and fraction 0.
            XWertNormiert = (H1 - 10 * H1L) / 10
            YWertNormiert = (Temp + 100 - 10 * TempL) / 10


            ' Ý1 and Ý2 interpolate along humidity in row TempL and row TempL + 1; TK then blends
            ' them by the temperature fraction.
            Dim Ý1, Ý2 As Single
            Ý1 = OLHWert + (XWertNormiert * (ORHWert - OLHWert))
            Ý2 = UNHWert + (XWertNormiert * (UNRHWert - UNHWert))
            TK = Ý1 + (YWertNormiert * (Ý2 - Ý1))

            Return TK
        End Function

        ''' <summary>
        ''' Folds the corrections in AdjustValues into DefaultValues, and does nothing when every
        ''' AdjustValues entry is 0. It first samples the combined correction A1 + A2 in hundredths
        ''' at each whole raw value from -50 to 150. It then walks the raw value from -50.00 to
        ''' 150.00 in steps of 0.01, interpolating that table. Each time raw + correction reaches
        ''' the next whole percent, it stores the correction there, keeping the x + y = i form that
        ''' CalcA1 reads.
        ''' </summary>
        Public Sub AdjustToDefault()
            Dim H0 As Integer                   'Rohwert Schleife
            Dim ReferenceValue(200) As Short    'Stützstellen
            ' This local array shadows the member of the same name and is never written, so
            ' AdjustValues receives 101 zeros and CalcA2 returns 0 afterwards.
            Dim DefaultValues(100) As Short      'Justierte Stützstellen
            Dim ADefaultValues(100) As Short     'Justierte Stützstellen
            Try
                Dim A0 As Single                     'Wert bei Rohwert H0
                Dim A1 As Single                     'Wert bei Rohwert H0+A0
                Dim H0Stuetzstelle As Integer = 0   'Rohwert der ReferenceName an Position i

                ' The outer loop only tests whether any entry is non-zero; the first hit runs the
                ' conversion once and leaves through Exit For.
                For i As Integer = 0 To 100
                    If AdjustValues(i) <> 0 Then
                        For H0 = -50 To 150
                            ' CalcA1 and CalcA2 still read the member tables, not the locals, so
                            ' the combined correction reflects the state before this call.
                            A0 = CalcA1(H0)
                            A1 = A0 + CalcA2(H0 + A0)
                            ' ReferenceValue(H0 + 50) holds the correction for raw H0 in
                            ' hundredths, converted to Short.
                            ReferenceValue(H0 + 50) = A1 * 100
                        Next

                        Dim H0Stuff As Integer
                        For H0Stuff = -5000 To 15000
                            ' H0Stuff counts hundredths of raw value: 2033 gives index 70 (raw 20)
                            ' and fraction 0.33. The +5000 keeps the Mod operand non-negative, so
                            ' -4999 gives fraction 0.01 rather than 0.99.
                            Dim tmp As Integer = CInt(Math.Floor(H0Stuff / 100) + 50)
                            Dim tmp2 As Single = Math.Abs(((H0Stuff + 5000) Mod 100) / 100)
                            If CSng(H0Stuff / 100 + (ReferenceValue(tmp) + tmp2 * (ReferenceValue(tmp + 1) - ReferenceValue(tmp))) / 100) >= H0Stuetzstelle Then
                                ' The stored correction is the target percent minus the raw value,
                                ' both in hundredths: reaching node 20 at H0Stuff = 1850 stores
                                ' 150, a correction of 1.5.
                                ADefaultValues(H0Stuetzstelle) = (100 * H0Stuetzstelle) - H0Stuff
                                H0Stuetzstelle += 1
                                If H0Stuetzstelle > 100 Then Exit For
                            End If
                        Next

                        ' Both tables are replaced only after the scan finishes, so an exception
                        ' caught below leaves them as they were.
                        Me.DefaultValues = ADefaultValues
                        Me.AdjustValues = DefaultValues
                        Exit For
                    End If
                Next i
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Sub New()
            ' New instances start in OHNE_GEW_UND_TRIM mode.
            WriteMode = eWriteMode.OHNE_GEW_UND_TRIM
        End Sub
    End Class

    ''' <summary>
    ''' Holds the nine text fields of the "RDSX" reply; each property reads one fixed position, and
    ''' the numeric ones parse it with Val.
    ''' </summary>
    <Serializable(), TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), Description("Status Info")> _
    Public Class DeviceStatusInfo
        Implements IReadProperty

        ''' <summary>
        ''' Starts as "0" for numeric fields and "?" for Language and Password (see New), so
        ''' properties read before any reply return 0, False or "?".
        ''' </summary>
        Protected Data(8) As String

        <System.Xml.Serialization.XmlIgnore(), Browsable(False)> _
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "RDSX"
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Battery() As Integer
            Get
                Return Val(Data(0))
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Quality() As Integer
            Get
                Return Val(Data(1))
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Aquired() As Integer
            Get
                Return Val(Data(2))
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Display() As Boolean
            Get
                ' Display, Logging and WriteProtect are True only when their field parses to
                ' exactly 1.
                If Val(Data(3)) = 1 Then Return True
                Return False
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Logging() As Boolean
            Get
                If Val(Data(4)) = 1 Then Return True
                Return False
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property PowerupTime() As Byte
            Get
                ' Val yields a Double that is converted to Byte, so a field above 255 raises an
                ' overflow.
                Return Val(Data(5))
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Language() As String
            Get
                Return Data(6)
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property WriteProtect() As Boolean
            Get
                If Val(Data(7)) = 1 Then Return True
                Return False
            End Get
        End Property

        <Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                Return Data(8)
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' The reply is split on ";" as is. A short reply is padded to nine slots whose new
            ' entries are Nothing, and a longer one keeps its extra pieces unused.
            Data = DataString.Split(";")
            If Data.Length < 9 Then ReDim Preserve Data(8)
            ' The first field may carry a leading "X", dropped before Battery parses it.
            If Data(0).Length > 0 AndAlso Data(0)(0) = "X" Then Data(0) = Data(0).Remove(0, 1)
        End Sub

        Public Sub New()
            Data(0) = "0"
            Data(1) = "0"
            Data(2) = "0"
            Data(3) = "0"
            Data(4) = "0"
            Data(5) = "0"
            Data(6) = "?"
            Data(7) = "0"
            Data(8) = "?"
        End Sub
    End Class

    ''' <summary>
    ''' Mirrors the 21-byte block at device address 1833: four Singles at bytes 0, 4, 8 and 12, a
    ''' UInt32 second count at 16 and a count byte at 20. It is read with "ERD 0;1833;021;" and
    ''' written back as one "EWR" line.
    ''' </summary>
    <Serializable(), TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), Description("TempAquire")> _
    Public Class DeviceTempAquire
        Implements IReadProperty
        Implements IWriteProperty

        Protected Data(20) As Byte

        Public Property RefValue1() As System.Single
            Get
                ' Values use BitConverter's byte order; each setter copies exactly four bytes, so
                ' neighbouring fields stay intact.
                Return BitConverter.ToSingle(Data, 0)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 0, 4)
            End Set
        End Property

        Public Property RefValue2() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 4)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property

        Public Property NominalValue1() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 8)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 8, 4)
            End Set
        End Property

        Public Property NominalValue2() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 12)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 12, 4)
            End Set
        End Property

        Public Property AquireDate() As System.DateTime
            Get
                ' Stored as whole seconds after the fixed DateTime built from this tick count, so
                ' fractions of a second are lost on write.
                Dim Val As UInteger = BitConverter.ToUInt32(Data, 16)
                Return New DateTime(633032064000000000).AddSeconds(Val)
            End Get
            Set(ByVal Value As System.DateTime)
                ' DateDiff counts whole seconds from the same base; CUInt raises an overflow for a
                ' date before the base or more than UInteger.MaxValue seconds after it.
                Dim tmp() As Byte = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(633032064000000000), Value)))
                Data(16) = tmp(0)
                Data(17) = tmp(1)
                Data(18) = tmp(2)
                Data(19) = tmp(3)
            End Set
        End Property

        Public Property AquireCount() As Byte
            Get
                Return Data(20)
            End Get
            Set(ByVal Value As System.Byte)
                Data(20) = Value
            End Set
        End Property

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Return New String() {"EWR"}
            End Get
        End Property

        Public Overridable Function GetData() As String() Implements IWriteProperty.GetData
            Dim ReturnValue(0) As String
            ' The payload is "0;1833;" followed by all 21 bytes as three-digit decimals, each
            ' followed by ";".
            ReturnValue(0) = "0;1833;"
            For i As Integer = 0 To 20
                ReturnValue(0) &= Format(Data(i), "000") & ";"
            Next
            Return ReturnValue
        End Function

        <System.Xml.Serialization.XmlIgnore(), Browsable(False)> _
        Public Overridable ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;1833;021;"
            End Get
        End Property

        ''' <summary>
        ''' Copies every piece but the last, the empty text after the closing ";", into Data,
        ''' converting text to Byte. A non-numeric piece or more than 21 values raises an error that
        ''' the Catch reports, and earlier bytes stay written.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Values() As String = DataString.Split(";")
                For i As Integer = 0 To Values.Length - 2
                    Me.Data(i) = Values(i)
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
    End Class

    <Serializable(), TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), Description("TempCoeff")> _
    Partial Public Class DeviceTempCoefficients
        Implements IWriteProperty
        Implements IReadProperty

        ''' <summary>
        ''' CoefficientA, B, C and Offset are Singles at bytes 0, 4, 8 and 12 of Data; Importance at
        ''' byte 16 is read-only and changes only through SetOriginalAdjust.
        ''' </summary>
        Public Property CoefficientA() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 0)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 0, 4)
            End Set
        End Property

        Public Property CoefficientB() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 4)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property

        Public Property CoefficientC() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 8)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 8, 4)
            End Set
        End Property

        Public Property Offset() As System.Single
            Get
                Return BitConverter.ToSingle(Data, 12)
            End Get
            Set(ByVal Value As System.Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 12, 4)
            End Set
        End Property

        Public ReadOnly Property Importance() As Single
            Get
                Return BitConverter.ToSingle(Data, 16)
            End Get
        End Property

        ''' <summary>
        ''' Resets the three coefficients to fixed defaults and Offset to 0, leaving Importance
        ''' untouched.
        ''' </summary>
        Public Sub SetToDefault()
            CoefficientA = 0.0039083
            CoefficientB = -0.000000577500
            CoefficientC = -0.000000000004183
            Offset = 0

        End Sub


        ''' <summary>
        ''' Moves the current Offset into Importance so their sum stays the same: Importance 400
        ''' with Offset 2.5 becomes 402.5 with Offset 0. A NaN Importance raises an error before
        ''' anything changes. Offset is read before it is cleared, so the two lines must stay in
        ''' this order.
        ''' </summary>
        Public Sub SetOriginalAdjust()
            If Single.IsNaN(Importance) Then Throw New ApplicationException("Gewichtung muss zuerst gelesen werden")
            Array.Copy(BitConverter.GetBytes(Importance + Offset), 0, Data, 16, 4)
            Offset = 0
        End Sub

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Importance is left out while it is NaN, giving three commands instead of four;
                ' GetData applies the same test, so command and line counts match.
                If Single.IsNaN(Importance) Then
                    Return New String() {"EWR", "EWR", "TST"}
                Else
                    Return New String() {"EWR", "EWR", "EWR", "TST"}
                End If
            End Get
        End Property

        ''' <summary>
        ''' Lines go in address order. Offset bytes 12..15 go to 1278, then Importance bytes 16..19
        ''' to 1287 when known, then bytes 0..11 of A, B and C to 1295. The last line, "5;0;0;", is
        ''' the payload paired with "TST".
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim ReturnValue() As String
            If Single.IsNaN(Importance) Then
                ReDim ReturnValue(2)
                ReturnValue(0) = "0;1278;"
                For i As Integer = 0 To 3
                    ReturnValue(0) &= Format(Data(i + 12), "000") & ";"
                Next
                ReturnValue(1) = "0;1295;"
                For i As Integer = 0 To 11
                    ReturnValue(1) &= Format(Data(i), "000") & ";"
                Next
                ReturnValue(2) = "5;0;0;"
            Else
                ReDim ReturnValue(3)
                ReturnValue(0) = "0;1278;"
                For i As Integer = 0 To 3
                    ReturnValue(0) &= Format(Data(i + 12), "000") & ";"
                Next
                ReturnValue(1) = "0;1287;"
                For i As Integer = 0 To 3
                    ReturnValue(1) &= Format(Data(i + 16), "000") & ";"
                Next
                ReturnValue(2) = "0;1295;"
                For i As Integer = 0 To 11
                    ReturnValue(2) &= Format(Data(i), "000") & ";"
                Next
                ReturnValue(3) = "5;0;0;"
            End If
            Return ReturnValue
        End Function
    End Class
End Class
