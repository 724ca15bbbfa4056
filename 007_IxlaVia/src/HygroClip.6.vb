' Holds HygroClip device data blocks as raw byte buffers that are exchanged with the device as
' text. A read command requests a block, SetData parses the semicolon-separated reply of decimal
' byte values into a private buffer, and typed properties decode and encode fields at fixed
' offsets in that buffer. For writable blocks, GetData splits the buffer into chunks of up to 26
' values, and WriteCommand returns a matching array of "EWR" entries, one per chunk.
' HumiCharacteristic also interpolates two 101-point tables and can fold its adjustment table into
' its default table. DeviceTest carries a test choice, a parameter, a result and a per-test delay,
' and MeasureSimulation only stores simulated measurement values.
Partial Public Class HygroClip
    Inherits DeviceBase

    '-------------------------------------------------------------------------------
    '   Device Temperature Coefficients (complex read)
    '-------------------------------------------------------------------------------
    Partial Public Class DeviceTempCoefficients
        Implements IWriteProperty, IReadProperty

        ''' <summary>
        ''' Twenty-byte buffer filled by SetData in a reordered layout. The constructor first places
        ''' the bytes of Single.NaN at 16 to 19.
        ''' </summary>
        Private Data(19) As Byte

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Uses the same "ERD 0;address;length;" layout that HygroClipPassword builds from
                ' its constants, here asking for 29 values, which is why SetData needs at least 29
                ' fields.
                Return "ERD 0;1278;029;"
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim values() As String = DataString.Split(";")
                ' Shorter replies are ignored and leave Data unchanged. Each field is converted
                ' from text to Byte implicitly, so a non-numeric or out-of-range field throws
                ' partway through, after earlier bytes were written, and the error goes to
                ' Communication.ExceptionHandling.
                If values.Length >= 29 Then
                    Dim i As Integer
                    ' The reply is not copied in order: fields 17 to 28 go to bytes 0 to 11,
                    ' fields 0 to 3 go to bytes 12 to 15, and fields 9 to 12 go to bytes 16 to 19.
                    ' Fields 4 to 8 and 13 to 16 are not stored.
                    For i = 17 To 28
                        Me.Data(i - 17) = values(i)
                    Next
                    For i = 0 To 3
                        Me.Data(12 + i) = values(i)
                    Next
                    ' This block overwrites the NaN bytes that the constructor placed at 16 to 19.
                    For i = 9 To 12
                        Me.Data(i + 7) = values(i)
                    Next
                End If

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Sub New()
            ' Until SetData succeeds, bytes 16 to 19 hold the four-byte encoding of Single.NaN
            ' instead of zeros.
            Array.Copy(BitConverter.GetBytes(Single.NaN), 0, Data, 16, 4)
        End Sub
    End Class

    '--------------------------------------------------------------------------
    'Test Tab
    <System.ComponentModel.Description("Test")> _
    Public Class DeviceTest
        Implements ITestCommand

        ''' <summary>
        ''' Numbers 2 and 15 have no member. TestNumber still accepts them, because converting an
        ''' Integer to an Enum does not check membership.
        ''' </summary>
        Public Enum eTest
            SetTestMode = 0
            Reset = 1
            ReadADC = 3
            ASICTestregister = 4
            InitProperties = 5
            OutputMainClock = 6
            UpdateKontrast = 7
            SetDAC = 8
            ReadHumiCounts = 9
            ReadAllRawValues = 10
            ReadTempCounts = 11
            EnableWriteProtection = 12
            EraseEepromInternal = 13
            ReadKeys = 14
            SetPin = 16
            SetEndstufe = 17
            SleepMode = 18
            SetRingClock = 19
            MeasureQuality = 20
            GetVersion = 21
            SetGuardingLCAsic = 22
            SetHeating = 23
        End Enum

        '--------------------------------------------------------------------------
        ' Enumeration of tests and delay times
        Friend m_TestNumber As eTest

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' Every test reports 400, except SetPin and Reset, which report 0, and
                ' MeasureQuality, which reports 4000.
                Dim Wait As Integer = 400
                If m_TestNumber = eTest.SetPin Then Wait = 0
                If m_TestNumber = eTest.Reset Then Wait = 0
                If m_TestNumber = eTest.MeasureQuality Then Wait = 4000
                Return Wait
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return CInt(m_TestNumber)
            End Get
            Set(ByVal Value As Integer)
                ' CType to eTest stores any Integer as is, so both TestNumber and Test read the
                ' value back unchanged.
                m_TestNumber = CType(Value, eTest)
            End Set
        End Property

        ''' <summary>
        ''' This is a typed view of the same m_TestNumber that TestNumber exposes as an Integer, so
        ''' setting either one also changes TestDelay.
        ''' </summary>
        Public Overridable Property Test() As eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal Value As eTest)
                m_TestNumber = Value
            End Set
        End Property

        '-------------------------------------------------------------------------------
        '   Test parameter and result
        '-------------------------------------------------------------------------------
        Private m_Parameter As String
        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal Value As String)
                m_Parameter = Value
            End Set
        End Property

        Private m_TestResult() As String
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal Value As String())
                m_TestResult = Value
            End Set
        End Property

    End Class

    '--------------------------------------------------------------------------------
    'complex Read Calibration
    Public Class HumiCharacteristic
        Implements IReadProperty, IWriteProperty

        ''' <summary>
        ''' Holds 404 bytes: bytes 0 to 201 are the 101 Int16 DefaultValues and bytes 202 to 403 are
        ''' the 101 Int16 AdjustValues. This matches the length in ReadCommand and the span that
        ''' GetData sends.
        ''' </summary>
        Private Data() As Byte
        Public Sub New()
            ReDim Data(403)
        End Sub

        <System.ComponentModel.Category("AdjustData")> _
        Public Property DefaultValues() As Int16()
            Get
                ' Each get decodes all 101 values from Data anew, using BitConverter's platform
                ' byte order. Callers such as CalcA1, which index DefaultValues(i) repeatedly,
                ' therefore decode the whole table on every access.
                Dim Value(100) As Int16
                For i As Integer = 0 To 100
                    Value(i) = System.BitConverter.ToInt16(Me.Data, i * 2)
                Next
                Return Value
            End Get
            Set(ByVal value As Int16())
                ' Exactly 101 entries are written. A shorter array throws once its end is passed,
                ' after the earlier entries were already stored, and extra entries are ignored.
                For i As Integer = 0 To 100
                    Dim b() As Byte = System.BitConverter.GetBytes(value(i))
                    Me.Data(i * 2) = b(0)
                    Me.Data(i * 2 + 1) = b(1)
                Next
            End Set
        End Property

        <System.ComponentModel.Category("AdjustData")> _
        Public Property AdjustValues() As Int16()
            Get
                ' Uses the same decoding as DefaultValues, starting at byte 202.
                Dim Value(100) As Int16
                For i As Integer = 0 To 100
                    Value(i) = System.BitConverter.ToInt16(Me.Data, 202 + i * 2)
                Next
                Return Value
            End Get
            Set(ByVal value As Int16())
                For i As Integer = 0 To 100
                    Dim b() As Byte = System.BitConverter.GetBytes(value(i))
                    Me.Data(202 + i * 2) = b(0)
                    Me.Data(203 + i * 2) = b(1)
                Next
            End Set
        End Property

        ''' <summary>
        ''' Entry i of DefaultValues is a value in hundredths that defines a point with x = i -
        ''' value/100 and y = value/100. The loop picks the first i whose x reaches H0, or the last
        ''' index 100, and interpolates linearly between points i-1 and i, extrapolating when H0
        ''' lies outside them. Example: with every entry 200 and H0 = 9.5, the first match is i = 12
        ''' (x2 = 10), x1 = 9, y1 = y2 = 2, the slope is 0 and the result is 2.
        ''' </summary>
        Public Function CalcA1(ByVal H0 As Single) As Single
            Dim m As Single
            Dim x1, x2, y1, y2 As Single
            Dim i As Integer
            For i = 0 To 100
                If (i - Me.DefaultValues(i) / 100 >= H0) Or (i = 100) Then
                    ' When point 0 already reaches H0, index 1 is used instead, so the segment
                    ' from 0 to 1 is extrapolated downwards.
                    If i = 0 Then i = 1
                    x1 = i - 1 - Me.DefaultValues(i - 1) / 100
                    x2 = i - Me.DefaultValues(i) / 100
                    y1 = Me.DefaultValues(i - 1) / 100
                    y2 = Me.DefaultValues(i) / 100
                    Exit For
                End If
            Next
            m = (y2 - y1) / (x2 - x1)
            Return m * (H0 - x1) + y1
        End Function

        ''' <summary>
        ''' Interpolates linearly in AdjustValues (stored in hundredths) between the integer indices
        ''' around H0. a2 is floor(H0) clamped to 0..99, so a2 + 1 never passes 100. Outside 0..100
        ''' the fraction a leaves the range 0..1 and the edge segment is extrapolated. Example: H0 =
        ''' 42.3 gives a2 = 42 and a = 0.3, so the result is Adj(42)/100 + 0.3 × (Adj(43) −
        ''' Adj(42))/100. H0 = 0 takes neither branch and keeps a2 = 0.
        ''' </summary>
        Public Function CalcA2(ByVal H0 As Single) As Single
            Dim a2 As Integer
            If (H0 > 0 And H0 < 100) Then
                a2 = CInt(Math.Floor(H0))
            Else
                If H0 >= 100 Then a2 = 99
                If H0 < 0 Then a2 = 0
            End If
            Dim a1 As Integer = a2 + 1
            Dim a As Single = H0 - a2
            Return ((Me.AdjustValues(a1) / 100 - Me.AdjustValues(a2) / 100) * (a) + Me.AdjustValues(a2) / 100)
        End Function

        ''' <summary>
        ''' When any AdjustValues entry is nonzero, samples the combined characteristic, inverts it
        ''' into a new 101-entry DefaultValues table and zeroes AdjustValues. With all entries zero,
        ''' nothing changes and True is returned. Both tables are assigned only after all
        ''' computation, so any exception leaves them untouched and the result is False.
        ''' </summary>
        Public Function AdjustToDefault() As Boolean
            Dim CalculatorTable(200) As Short
            Dim adjust As Int16()
            Dim SensorTable(100) As Short
            ReDim adjust(100)
            Try
                Dim i, j As Integer
                For i = 0 To 100
                    ' The outer loop only searches for a nonzero entry. The conversion then runs
                    ' once, and Exit For ends the search.
                    If Me.AdjustValues(i) <> 0 Then
                        For j = -50 To 150
                            ' For each integer input j from −50 to 150, a is the default
                            ' correction and b adds the adjustment taken at the shifted position j
                            ' + a. b is stored in hundredths at j + 50, so index 0 is j = −50 and
                            ' index 200 is j = 150. The Short conversion rounds and throws on
                            ' overflow.
                            Dim a As Single = CalcA1(j)
                            Dim b As Single = a + CalcA2(j + a)
                            CalculatorTable(j + 50) = b * 100
                        Next
                        Dim k As Integer = 0
                        ' Walks the inputs in hundredths from −50.00 to 150.00 and interpolates
                        ' the correction between table points l and l + 1 with fraction m.
                        ' Example: j = −4950 gives l = floor(−49.5) + 50 = 0 and m = 0.5, and j =
                        ' 1234 gives l = 62 and m = 0.34. Because j + 5000 is never negative,
                        ' Math.Abs does not change m.
                        For j = -5000 To 15000
                            Dim l As Integer = Math.Floor(j / 100) + 50
                            Dim m As Single = (Math.Abs(j + 5000) Mod 100) / 100
                            ' The first input whose corrected value reaches the integer k sets
                            ' entry k to k·100 − j. CalcA1 reads this entry back as the point x =
                            ' k − entry/100 = j/100. k advances at most once per j until all 101
                            ' entries are set, and any entries not reached keep 0.
                            If CSng((j / 100) + (CalculatorTable(l) + m * (CalculatorTable(l + 1) - _
                            CalculatorTable(l))) / 100) >= k Then
                                SensorTable(k) = k * 100 - j
                                k = k + 1
                                If k > 100 Then Exit For
                            End If
                        Next
                        ' AdjustValues is replaced by an all-zero table, so CalcA2 afterwards
                        ' returns 0 for any input.
                        Me.DefaultValues = SensorTable
                        Me.AdjustValues = adjust
                        Exit For
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        '------------------------------------------------------------------
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Reads 404 values starting at 274, the same span that GetData writes back.
                Return "ERD 0;274;404;"
            End Get
        End Property
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Provides sixteen "EWR" entries, one for each string that GetData returns, in the
                ' same order.
                Dim s(15) As String
                For i As Integer = 0 To s.Length - 1
                    s(i) = "EWR"
                Next
                Return s
            End Get
        End Property
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim buffer() As String = DataString.Split(";")
                ' No count check is made. Every field except the last, which is the empty text
                ' after the trailing ';', is copied in order. A shorter reply updates only the
                ' leading bytes. More than 404 fields throws once the index passes 403, after
                ' bytes 0 to 403 were written, and the error is reported.
                For i As Integer = 0 To buffer.Length - 2
                    Me.Data(i) = (buffer(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' Splits the 404 bytes into 16 chunks of up to 26 values. Each chunk starts with "0;"
            ' and its absolute address 274 + 26·i. Sixteen chunks span 416 slots, so the bound
            ' check stops the last chunk (i = 15, address 664) after bytes 390 to 403, which is 14
            ' values.
            Dim s(15) As String
            For i As Integer = 0 To s.Length - 1
                s(i) = "0;" & Format(274 + i * 26, "000") & ";"
                For j As Integer = 0 To 25
                    If (26 * i + j) >= 404 Then Exit For
                    s(i) += Format(Me.Data(26 * i + j), "000") & ";"
                Next
            Next
            Return s
        End Function

    End Class

    '-------------------------------------------------------------------------------
    '   Device Password
    '-------------------------------------------------------------------------------
    Public Class HygroClipPassword
        Implements IReadProperty
        ''' <summary>
        ''' ReadCommand formats these two constants as "193" and "008".
        ''' </summary>
        Protected Const ADDRESS As Integer = 193
        Protected Const LENGTH As Integer = 8
        Protected Data() As Byte

        Public Property Password() As String
            Get
                ' Decodes all 8 bytes as ASCII, and Trim removes the spaces that the setter pads
                ' with.
                Return New System.Text.ASCIIEncoding().GetString(Me.Data, 0, LENGTH).Trim
            End Get
            Set(ByVal value As String)
                ' Short values are padded to 8 characters with spaces. Longer values are cut,
                ' because only the first 8 characters are encoded, and ASCIIEncoding writes '?'
                ' for any non-ASCII character.
                value = value.PadRight(LENGTH)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, LENGTH, Me.Data, 0)
            End Set
        End Property

        Public ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;" & _
                       Format(ADDRESS, "000") & ";" & _
                       Format(LENGTH, "000") & ";"
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim values() As String = DataString.Split(";")
                ' Accepts only exactly 8 values plus the empty tail after the final ';', and any
                ' other count leaves Data unchanged. Val reads the leading number of each field,
                ' giving 0 if there is none. A result outside 0..255 throws on the Byte conversion
                ' and is reported, after the earlier bytes were already written.
                If values.Length = 8 + 1 Then
                    For i As Integer = 0 To values.Length - 2
                        Me.Data(i) = Val(values(i))
                    Next
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Sub New()
            ' Allocates the 8 zero bytes that Password and SetData both index into. The buffer
            ' must exist before either one is used.
            ReDim Data(LENGTH - 1)
        End Sub
    End Class

    '---------------------------------------------------------------------------
    <System.Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LanguageData
        Implements IWriteProperty

        <System.ComponentModel.Category("Info")> _
        Private m_Version As String
        Public Property Version() As String
            Get
                Return Me.m_Version
            End Get
            Set(ByVal Value As String)
                Me.m_Version = Value
            End Set
        End Property
        <System.ComponentModel.Category("Info")> _
        Private m_Device As String
        Public Property Device() As String
            Get
                Return Me.m_Device
            End Get
            Set(ByVal Value As String)
                Me.m_Device = Value
            End Set
        End Property
        <System.ComponentModel.Category("Info")> _
        Private m_Language As String
        Public Property Language() As String
            Get
                Return Me.m_Language
            End Get
            Set(ByVal Value As String)
                Me.m_Language = Value
            End Set
        End Property
        <System.ComponentModel.Category("Data")> _
        Private m_Text21() As String
        Public Property Text_21Chars() As String()
            Get
                Return Me.m_Text21
            End Get
            Set(ByVal Value As String())
                Me.m_Text21 = Value
            End Set
        End Property

        <System.ComponentModel.Category("Data")> _
        Private m_Text10() As String
        Public Property Text_10Char() As String()
            Get
                Return Me.m_Text10
            End Get
            Set(ByVal Value As String())
                Me.m_Text10 = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets the default layout of 26 ten-character texts and 17 twenty-one-character texts.
        ''' GetData and WriteCommand derive their sizes from these array lengths, so replacing the
        ''' arrays through the properties changes both.
        ''' </summary>
        Public Sub New()
            ReDim Me.m_Text10(25)
            ReDim Me.m_Text21(16)
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' With the default sizes the upper bound is 17·21 + 26·10 + 11 = 628, which gives 629
            ' bytes. These are 12 bytes of language text at 0, 357 bytes of long texts at 12 to
            ' 368, and 260 bytes of short texts at 369 to 628. Send gets floor(629/26) + 1 = 25
            ' slots.
            Dim data(Me.m_Text21.Length * 21 + Me.m_Text10.Length * 10 + 11) As Byte
            Dim Send() As String = _
                New String(Math.Floor(data.Length / 26)) {}
            Dim temp As String
            Dim i, j As Integer
            Dim ascii As New System.Text.ASCIIEncoding

            'Write into data array
            temp = Me.m_Language.PadRight(12)
            ' The language is padded or cut to exactly 12 bytes at offset 0. A Nothing language
            ' throws here, and since GetData has no Try, the exception reaches the caller.
            ascii.GetBytes(temp, 0, 12, data, 0)

            For i = 0 To Me.m_Text21.Length - 1
                ' Nothing entries are replaced by a single space inside the stored array itself,
                ' so after a call the property returns " " for those entries. Each text is padded
                ' to its width, and longer texts are cut.
                If Me.m_Text21(i) Is Nothing Then Me.m_Text21(i) = " "
                temp = Me.m_Text21(i).PadRight(21)
                ascii.GetBytes(temp, 0, 21, data, 12 + i * 21)
            Next
            For i = 0 To Me.m_Text10.Length - 1
                If Me.m_Text10(i) Is Nothing Then Me.m_Text10(i) = " "
                temp = Me.m_Text10(i).PadRight(10)
                ' The short texts begin after the 12-byte header and all the long-text slots,
                ' which is offset 12 + 17·21 = 369 with the default sizes.
                ascii.GetBytes(temp, 0, 10, data, (Me.m_Text21.Length) * 21 + 12 + i * 10)
            Next

            'Write into Send Array
            For i = 0 To Send.Length - 1
                ' Chunks start with "1;" and an offset counted from 0 (0, 26, … 624) rather than
                ' an absolute address. The last of the 25 chunks carries bytes 624 to 628, which
                ' is 5 values.
                Send(i) = "1;" & Format(i * 26, "000") & ";"
                For j = 0 To 25
                    If (26 * i + j) >= data.Length Then Exit For
                    Send(i) += Format(data(26 * i + j), "000") & ";"
                Next
            Next
            Return Send
        End Function

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Uses the same length expression as GetData, giving floor(628/26) + 1 = 25
                ' entries, so the two arrays pair up entry by entry.
                Dim s(Math.Floor((Me.m_Text21.Length * 21 + Me.m_Text10.Length * 10 + 11) / 26)) As String
                For i As Integer = 0 To s.Length - 1
                    s(i) = "EWR"
                Next
                Return s
            End Get
        End Property

    End Class

    '-------------------------------------------------------------------------------
    '   Simulated measure values  --   Dialog measure
    '-------------------------------------------------------------------------------
    Public Class MeasureSimulation

        ''' <summary>
        ''' Plain value holder: no member computes anything, and each property only stores and
        ''' returns its own field.
        ''' </summary>
        Private m_HumiCounts As Int32
        Private m_TempCounts As Int32
        Private m_T0 As Single
        Private m_Temp As Single
        Private m_H0 As Single
        Private m_H1 As Single
        Private m_H2 As Single
        Private m_Humi As Single
        Private m_Adj1 As Single
        Private m_Adj2 As Single
        Private m_TK As Single
        Private m_SQ As Single

        Public Sub New()
        End Sub

        Public Property HumiCounts() As Int32
            Get
                Return m_HumiCounts
            End Get
            Set(ByVal Value As Int32)
                m_HumiCounts = Value
            End Set
        End Property
        Public Property TempCounts() As Int32
            Get
                Return m_TempCounts
            End Get
            Set(ByVal Value As Int32)
                m_TempCounts = Value
            End Set
        End Property
        Public Property T0() As Single
            Get
                Return m_T0
            End Get
            Set(ByVal Value As Single)
                m_T0 = Value
            End Set
        End Property
        Public Property Temp() As Single
            Get
                Return m_Temp
            End Get
            Set(ByVal Value As Single)
                m_Temp = Value
            End Set
        End Property
        Public Property H0() As Single
            Get
                Return m_H0
            End Get
            Set(ByVal Value As Single)
                m_H0 = Value
            End Set
        End Property
        Public Property H1() As Single
            Get
                Return m_H1
            End Get
            Set(ByVal Value As Single)
                m_H1 = Value
            End Set
        End Property
        Public Property H2() As Single
            Get
                Return m_H2
            End Get
            Set(ByVal Value As Single)
                m_H2 = Value
            End Set
        End Property
        Public Property Humi() As Single
            Get
                Return m_Humi
            End Get
            Set(ByVal Value As Single)
                m_Humi = Value
            End Set
        End Property
        Public Property Adj1() As Single
            Get
                Return m_Adj1
            End Get
            Set(ByVal Value As Single)
                m_Adj1 = Value
            End Set
        End Property
        Public Property Adj2() As Single
            Get
                Return m_Adj2
            End Get
            Set(ByVal Value As Single)
                m_Adj2 = Value
            End Set
        End Property
        Public Property TK() As Single
            Get
                Return m_TK
            End Get
            Set(ByVal Value As Single)
                m_TK = Value
            End Set
        End Property
        Public Property SQ() As Single
            Get
                Return m_SQ
            End Get
            Set(ByVal Value As Single)
                m_SQ = Value
            End Set
        End Property

    End Class

#Region "DeviceSensorQuality"

    '-------------------------------------------------------------------------------
    '   Quality (complex read, complex write)
    '-------------------------------------------------------------------------------
    <System.Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter)), _
    System.ComponentModel.Description("SensorQuality")> _
    Public Class DeviceSensorQuality
        Implements IReadProperty
        Implements IWriteProperty

        Private Const ADDRESS As Integer = &H740   '1856
        ''' <summary>
        ''' The 31-byte layout is as follows. Offsets 0 and 2 hold Int16 values in hundredths, 4 to
        ''' 23 hold five Singles, 24 to 26 hold raw bytes, 27 holds flag bits, 28 holds a flag byte,
        ''' and 29 and 30 hold tenths.
        ''' </summary>
        Private Const LENGTH As Integer = 31
        Private Data() As Byte

        Public Property HumiSimulation() As Single
            Get
                ' Stored as an Int16 in hundredths, so 45.67 is written as 4567 and reads back as
                ' 45.67. The setter's CShort rounds and throws beyond about ±327.67.
                Return System.BitConverter.ToInt16(Me.Data, 0) / 100
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(CShort(value * 100)), 0, Me.Data, 0, 2)
            End Set
        End Property
        Public Property TempSimulation() As Single
            Get
                Return System.BitConverter.ToInt16(Me.Data, 2) / 100
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(CShort(value * 100)), 0, Me.Data, 2, 2)
            End Set
        End Property
        '4
        Public Property KompensationLimit() As Single
            Get
                ' Each of the five Single properties copies its four bytes in BitConverter's
                ' platform order at its fixed offset, with no range check.
                Return BitConverter.ToSingle(Me.Data, 4)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, 4, 4)
            End Set
        End Property
        '8
        Public Property AlarmLimit() As Single
            Get
                Return BitConverter.ToSingle(Me.Data, 8)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, 8, 4)
            End Set
        End Property
        '12
        Public Property CoefficientA() As Single
            Get
                Return BitConverter.ToSingle(Me.Data, 12)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, 12, 4)
            End Set
        End Property
        '16
        Public Property CoefficientB() As Single
            Get
                Return BitConverter.ToSingle(Me.Data, 16)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, 16, 4)
            End Set
        End Property
        '20
        Public Property CoefficientC() As Single
            Get
                Return BitConverter.ToSingle(Me.Data, 20)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, 20, 4)
            End Set
        End Property
        '24
        Public Property Frequency() As Byte
            Get
                ' Bytes 24 to 26 are stored unscaled, so each property accepts 0 to 255 directly.
                Return Me.Data(24)
            End Get
            Set(ByVal value As Byte)
                Me.Data(24) = value
            End Set
        End Property
        '25
        Public Property MinHumidity() As Byte
            Get
                Return Me.Data(25)
            End Get
            Set(ByVal value As Byte)
                Me.Data(25) = value
            End Set
        End Property
        '26
        Public Property Interval() As Byte
            Get
                Return Me.Data(26)
            End Get
            Set(ByVal value As Byte)
                Me.Data(26) = value
            End Set
        End Property
        '27
        Public Property Enable() As Boolean
            Get
                ' Uses bit 0 of byte 27. The setter changes only that bit, so bit 1, which is
                ' EnableCompensation, is kept.
                If (Me.Data(27) And &H1) = &H1 Then
                    Return True
                Else : Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(27) = Me.Data(27) Or &H1
                Else : Me.Data(27) = Me.Data(27) And Not &H1
                End If
            End Set
        End Property
        '27
        Public Property EnableCompensation() As Boolean
            Get
                If (Me.Data(27) And &H2) = &H2 Then
                    Return True
                Else : Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(27) = Me.Data(27) Or &H2
                Else : Me.Data(27) = Me.Data(27) And Not &H2
                End If
            End Set
        End Property
        '28
        Public Property EnableSimulation() As Boolean
            Get
                ' Only the exact value 1 counts as True, and any other nonzero byte reads as
                ' False. The setter writes 1 or 0 for the whole byte.
                If Me.Data(28) = &H1 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(28) = 1
                Else : Me.Data(28) = 0
                End If
            End Set
        End Property
        '29
        Public Property DefaultQualityLow() As Single
            Get
                ' Tenths are stored in one byte, so the range is 0 to 25.5, and 2.5 is stored as
                ' 25. CByte rounds the scaled value and throws outside 0..255.
                Return Me.Data(29) / 10
            End Get
            Set(ByVal value As Single)
                Me.Data(29) = CByte(value * 10)
            End Set
        End Property
        '30
        Public Property DefaultQualityHigh() As Single
            Get
                Return Me.Data(30) / 10
            End Get
            Set(ByVal value As Single)
                Me.Data(30) = CByte(value * 10)
            End Set
        End Property

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Formatting 1856 with "000" still prints all four digits, giving "ERD
                ' 0;1856;031;".
                Return "ERD 0;" & _
                       Format(ADDRESS, "000") & ";" & _
                       Format(LENGTH, "000") & ";"
            End Get
        End Property
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Yields floor(31/26) + 1 = 2 entries, matching the two chunks that GetData
                ' returns.
                Dim s(Math.Floor(LENGTH / 26)) As String
                For i As Integer = 0 To s.Length - 1
                    s(i) = "EWR"
                Next
                Return s
            End Get
        End Property
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim values() As String = DataString.Split(";")
                ' Requires exactly 31 values plus the empty tail after the final ';', and other
                ' counts are ignored. Val and the Byte conversion behave as in
                ' HygroClipPassword.SetData.
                If values.Length = LENGTH + 1 Then
                    For i As Integer = 0 To values.Length - 2
                        Me.Data(i) = Val(values(i))
                    Next
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Send() As String = _
                New String(Math.Floor(LENGTH / 26)) {}
            Try
                Dim i, j As Integer
                For i = 0 To Send.Length - 1
                    ' Produces two chunks: "0;1856;" with bytes 0 to 25 and "0;1882;" with bytes
                    ' 26 to 30. The address is four digits wide here.
                    Send(i) = "0;" & Format(ADDRESS + i * 26, "0000") & ";"
                    For j = 0 To 25
                        If (26 * i + j) >= LENGTH Then Exit For
                        Send(i) += Format(Me.Data(26 * i + j), "000") & ";"
                    Next
                Next
                Return Send
            Catch ex As Exception
                ' On failure the array is returned as filled so far, so the later entries stay
                ' Nothing.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return Send
            End Try
        End Function

        Sub New()
            ' Allocates 31 zero bytes before any property reads or writes them. Until SetData
            ' fills the buffer, all flags are off and all values are 0.
            ReDim Me.Data(LENGTH - 1)
        End Sub

    End Class

#End Region

End Class
