' Holds three byte-image helpers nested in the outer device class. Each keeps its state in a
' private Data byte array that typed properties read and write at fixed offsets. DefaultHumiCurve
' mirrors a 204-byte block: ReadCommand requests it, SetData parses the semicolon-separated
' decimal reply into Data, and GetData splits Data back into nine "0;address;byte;..." strings
' that pair by index with the nine strings from WriteCommand. DACAdjustData picks one low/high
' value pair from the DAC number and output stage, and CalcDACAdjust extends that pair along a
' straight line to the stage's range end points before storing it. DeviceFDAInfo packs dated,
' numbered records of point values end to end, storing times as 5-second counts from a fixed base
' date and points as hundredths in 16-bit integers.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Math

Partial Public Class HygroClip
    Inherits DeviceBase

    ''' <summary>
    ''' Byte 0 is the version and bytes 2 to 203 hold 101 Int16 curve values; no property maps byte
    ''' 1. ReadCommand fetches the same 204 bytes starting at address 272, so Data index k
    ''' corresponds to address 272 + k. That is why GetData sends the curve bytes from address 274
    ''' and the version byte to address 272.
    ''' </summary>
    Public Class DefaultHumiCurve
        Implements IReadProperty
        Implements IWriteProperty


        ''' <summary>
        ''' The upper bound 101 * 2 + 1 = 203 gives 204 elements, the same count ReadCommand
        ''' requests.
        ''' </summary>
        Private Data(101 * 2 + 1) As Byte

        <CategoryAttribute("AdjustData")> _
        Public Property DefaultValues() As Short()
            Get
                ' The getter builds a fresh array on every call, so editing the returned array
                ' changes nothing until it is assigned back through the setter.
                Dim data_(100) As Short
                For i As Integer = 0 To 100
                    ' Value i is read from bytes 2*i + 2 and 2*i + 3 in BitConverter's native byte
                    ' order, so value 0 comes from bytes 2-3 and value 100 from bytes 202-203.
                    data_(i) = BitConverter.ToInt16(Data, i * 2 + 2)
                Next
                Return data_
            End Get
            Set(ByVal value As Short())
                ' The array passed in needs at least 101 elements or the loop throws
                ' IndexOutOfRangeException, and any extra elements are ignored. Each Short is
                ' split into its two bytes in the same order the getter reads them back.
                For i As Integer = 0 To 100
                    Dim data_ As Byte() = BitConverter.GetBytes(value(i))
                    Me.Data(i * 2 + 2) = data_(0)
                    Me.Data(i * 2 + 3) = data_(1)
                Next
            End Set
        End Property

        <CategoryAttribute("Version")> _
        Public Property VersionDefaultValues() As Byte


            Get
                Return Data(0)
            End Get
            Set(ByVal Value As Byte)
                Data(0) = Value
            End Set
        End Property
        ''' <summary>
        ''' Asks for 204 bytes from address 272, exactly the span Data mirrors.
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;" & CStr(272) & ";" & CStr(204) & ";"
            End Get
        End Property

        <Browsable(False)> _
        Public Overloads ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Returns nine identical command strings, one for each element of GetData's
                ' result, so the two arrays line up index by index.
                Dim writeCommand_(8) As String
                For i As Integer = 0 To 8
                    writeCommand_(i) = "EWR"
                Next
                Return writeCommand_
            End Get
        End Property

        ''' <summary>
        ''' Option Strict Off lets each token convert implicitly from string to Byte. A non-numeric
        ''' token, a number above 255, or more than 204 tokens throws. The exception is then
        ''' reported through Communication.ExceptionHandling, and bytes stored before the bad token
        ''' keep their new values.
        ''' </summary>
        Overloads Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData

            Try
                Dim test As String() = DataString.Split(CChar(";"))
                ' The loop stops at Length - 2 because a reply ending in ';' splits into a
                ' trailing empty token.
                For i As Integer = 0 To test.Length - 2
                    Data(i) = test(i)
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim data_(8) As String
            For i As Integer = 0 To 7
                ' Eight chunks of up to 26 bytes cover the 202 curve bytes. Chunk i goes to
                ' address 274 + 26*i and carries Data(26*i + 2) onward. Every byte is zero-padded
                ' to three digits, so 7 is sent as "007".
                data_(i) = "0;" & Format(274 + i * 26, "000") & ";"
                For j As Integer = 0 To 25
                    ' In the last chunk (i = 7, address 456) the test stops at j = 20. That chunk
                    ' therefore carries only the 20 bytes Data(184) to Data(203).
                    If (26 * i + j >= 202) Then
                        Exit For
                    End If
                    data_(i) = data_(i) & Format(Data(26 * i + j + 2), "000") & ";"
                Next
            Next
            ' The version byte gets its own ninth string, so version 3 yields "0;272;003;".
            data_(8) = "0;272;" & Format(Data(0), "000") & ";"

            Return data_

        End Function
    End Class



    '*********************************************************************************************
    ' DACAdjustData Class
    '*********************************************************************************************

    Partial Public Class DACAdjustData
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' CalcDACAdjust uses these values 0 to 7 directly as indexes into its eight-entry range
        ''' tables, so a new member needs matching table entries.
        ''' </summary>
        Public Enum eEndstufe As Integer
            Endstufe_None = 0
            Endstufe_1V = 1
            Endstufe_2V = 2
            Endstufe_5V = 3
            Endstufe_10V = 4
            Endstufe_0_20mA = 5
            Endstufe_4_20mA = 6
            Zweileiter = 7
        End Enum

        ''' <summary>
        ''' These are byte offsets two apart, one 16-bit slot each, with a low/high pair per output
        ''' and stage. Output 2 entries are output 1 entries plus 24, for example Out1_5_Low 8 and
        ''' Out2_5_Low 32. Zweileiter has no slot of its own here.
        ''' </summary>
        Public Enum eAdr As Integer
            Out1_1_Low = 0
            Out1_1_High = 2
            Out1_2_Low = 4
            Out1_2_High = 6
            Out1_5_Low = 8
            Out1_5_High = 10
            Out1_10_Low = 12
            Out1_10_High = 14
            Out1_020_Low = 16
            Out1_020_High = 18
            Out1_420_Low = 20
            Out1_420_High = 22

            Out2_1_Low = 24
            Out2_1_High = 26
            Out2_2_Low = 28
            Out2_2_High = 30
            Out2_5_Low = 32
            Out2_5_High = 34
            Out2_10_Low = 36
            Out2_10_High = 38
            Out2_020_Low = 40
            Out2_020_High = 42
            Out2_420_Low = 44
            Out2_420_High = 46
        End Enum

        ''' <summary>
        ''' Holds LENGTH bytes, which GetData splits into write strings.
        ''' </summary>
        Private Data(LENGTH - 1) As Byte

        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' The result has Floor((LENGTH - 1) / 26) + 1 elements, one per 26-byte chunk. With a
            ' LENGTH of 48, for example, that gives two strings: 26 bytes at ADDRESS and 22 bytes
            ' at ADDRESS + 26.
            Dim data_(CInt(Math.Floor((LENGTH - 1) / 26))) As String
            Try
                For i As Integer = 0 To CInt(Math.Floor((LENGTH - 1) / 26))
                    ' Chunk i starts at Data(26*i) with no offset, so Data(0) goes to ADDRESS
                    ' itself. Addresses are padded to four digits here, unlike the three-digit
                    ' addresses in DefaultHumiCurve.
                    data_(i) = "0;" & Format(ADDRESS + i * 26, "0000") & ";"
                    For j As Integer = 0 To 25
                        If (26 * i + j >= LENGTH) Then
                            Exit For
                        End If
                        data_(i) = data_(i) & Format(Data(26 * i + j), "000") & ";"
                    Next
                Next
            Catch ex As Exception
                ' If an exception is reported here, the returned array can still hold Nothing in
                ' the chunks that were not built.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

            Return data_

        End Function


        ''' <summary>
        ''' Together with Endstufe, this picks the slot pair that GetLowValue, GetHighValue,
        ''' SetLowValue and SetHighValue work on; neither setter validates its value.
        ''' </summary>
        <CategoryAttribute("Adjust")> _
        Public Property DACNumber() As Integer
            Get
                Return m_DACNummer
            End Get
            Set(ByVal Value As Integer)
                m_DACNummer = Value
            End Set
        End Property

        <CategoryAttribute("Adjust")> _
        Public Property Endstufe() As eEndstufe
            Get
                Return m_Endstufe
            End Get
            Set(ByVal Value As eEndstufe)
                m_Endstufe = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the measured reading paired with the current low slot value; CalcDACAdjust uses
        ''' it and MesswertOben as the two known points of its line.
        ''' </summary>
        <CategoryAttribute("Adjust")> _
        Public Property MesswertUnten() As Single
            Get
                Return m_MesswertUnten
            End Get
            Set(ByVal Value As Single)
                m_MesswertUnten = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the measured reading paired with the current high slot value; it must differ
        ''' from MesswertUnten for CalcDACAdjust to produce a usable slope.
        ''' </summary>
        <CategoryAttribute("Adjust")> _
        Public Property MesswertOben() As Single
            Get
                Return m_MesswertOben
            End Get
            Set(ByVal Value As Single)
                m_MesswertOben = Value
            End Set
        End Property

        ''' <summary>
        ''' m_DACNummer 0 selects output 1, and every other value selects output 2. A stage with no
        ''' branch here, such as Endstufe_None, leaves the result at its default
        ''' of 0.
        ''' </summary>
        Public Function GetLowValue() As Integer

            ' Zweileiter reads the 1V slot of the chosen output. The separate If blocks can never
            ' both match because each tests a different stage value.
            If (m_DACNummer = 0) Then  ' Ausgang 1
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    GetLowValue = Out1_1V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    GetLowValue = Out1_2V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    GetLowValue = Out1_5V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    GetLowValue = Out1_10V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_0_20mA) Then
                    GetLowValue = Out1_20mA_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_4_20mA) Then
                    GetLowValue = Out1_420mA_Low
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    GetLowValue = Out1_1V_Low
                End If
            Else                      ' Ausgang 2
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    GetLowValue = Out2_1V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    GetLowValue = Out2_2V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    GetLowValue = Out2_5V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    GetLowValue = Out2_10V_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_0_20mA) Then
                    GetLowValue = Out2_20mA_Low
                End If
                If (m_Endstufe = eEndstufe.Endstufe_4_20mA) Then
                    GetLowValue = Out2_420mA_Low
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    GetLowValue = Out2_1V_Low
                End If
            End If
        End Function

        ''' <summary>
        ''' Mirrors GetLowValue using the high slots, with the same output choice and the same
        ''' Zweileiter-to-1V mapping.
        ''' </summary>
        Public Function GetHighValue() As Integer

            If (m_DACNummer = 0) Then  ' Ausgang 1
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    GetHighValue = Out1_1V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    GetHighValue = Out1_2V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    GetHighValue = Out1_5V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    GetHighValue = Out1_10V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_0_20mA) Then
                    GetHighValue = Out1_20mA_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_4_20mA) Then
                    GetHighValue = Out1_420mA_High
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    GetHighValue = Out1_1V_High
                End If
            Else                      ' Ausgang 2
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    GetHighValue = Out2_1V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    GetHighValue = Out2_2V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    GetHighValue = Out2_5V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    GetHighValue = Out2_10V_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_0_20mA) Then
                    GetHighValue = Out2_20mA_High
                End If
                If (m_Endstufe = eEndstufe.Endstufe_4_20mA) Then
                    GetHighValue = Out2_420mA_High
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    GetHighValue = Out2_1V_High
                End If
            End If
        End Function

        ''' <summary>
        ''' Writes to the slot GetLowValue reads, except that Endstufe_0_20mA and Endstufe_4_20mA
        ''' both write the two current slots, so afterwards both hold the same low value. Under VB's
        ''' default overflow checking, the UInt16 conversion throws OverflowException for values
        ''' below 0 or above 65535. Endstufe_None writes nothing.
        ''' </summary>
        Public Sub SetLowValue(ByVal lowValue As Integer)

            If (m_DACNummer = 0) Then  ' Ausgang 1
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    Out1_1V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    Out1_2V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    Out1_5V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    Out1_10V_Low = CType(lowValue, UInt16)
                End If
                If ((m_Endstufe = eEndstufe.Endstufe_0_20mA) Or (m_Endstufe = eEndstufe.Endstufe_4_20mA)) Then
                    Out1_20mA_Low = CType(lowValue, UInt16)
                    Out1_420mA_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    Out1_1V_Low = CType(lowValue, UInt16)
                End If
            Else                      ' Ausgang 2
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    Out2_1V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    Out2_2V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    Out2_5V_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    Out2_10V_Low = CType(lowValue, UInt16)
                End If
                If ((m_Endstufe = eEndstufe.Endstufe_0_20mA) Or (m_Endstufe = eEndstufe.Endstufe_4_20mA)) Then
                    Out2_20mA_Low = CType(lowValue, UInt16)
                    Out2_420mA_Low = CType(lowValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    Out2_1V_Low = CType(lowValue, UInt16)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Uses the same slot mapping as SetLowValue but on the high slots, again writing both
        ''' current slots for either current stage.
        ''' </summary>
        Public Sub SetHighValue(ByVal highValue As Integer)

            If (m_DACNummer = 0) Then  ' Ausgang 1
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    Out1_1V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    Out1_2V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    Out1_5V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    Out1_10V_High = CType(highValue, UInt16)
                End If
                If ((m_Endstufe = eEndstufe.Endstufe_0_20mA) Or (m_Endstufe = eEndstufe.Endstufe_4_20mA)) Then
                    Out1_20mA_High = CType(highValue, UInt16)
                    Out1_420mA_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    Out1_1V_High = CType(highValue, UInt16)
                End If
            Else                      ' Ausgang 2
                If (m_Endstufe = eEndstufe.Endstufe_1V) Then
                    Out2_1V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_2V) Then
                    Out2_2V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_5V) Then
                    Out2_5V_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Endstufe_10V) Then
                    Out2_10V_High = CType(highValue, UInt16)
                End If
                If ((m_Endstufe = eEndstufe.Endstufe_0_20mA) Or (m_Endstufe = eEndstufe.Endstufe_4_20mA)) Then
                    Out2_20mA_High = CType(highValue, UInt16)
                    Out2_420mA_High = CType(highValue, UInt16)
                End If
                If (m_Endstufe = eEndstufe.Zweileiter) Then
                    Out2_1V_High = CType(highValue, UInt16)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Treats the current low and high slot values as outputs taken at MesswertUnten and
        ''' MesswertOben and fits a straight line through those two points. It extends the line to
        ''' the stage's end points from maxValue and minValue and stores the extended values. It
        ''' returns False and stores nothing when the checked ends fall outside 0..65535 or a
        ''' conversion fails before SetLowValue.
        ''' </summary>
        Public Function CalcDACAdjust() As Boolean
            Dim lowValue As Single
            Dim highValue As Single
            Dim m As Single

            Try
                ' Both tables are indexed by m_Endstufe (0 to 7). Entries 5 to 7 share the upper
                ' end 20000, and entries 6 and 7 start at 4000 instead of 0.
                Dim maxValue As Single() = {0, 1000, 2000, 5000, 10000, 20000, 20000, 20000}
                Dim minValue As Single() = {0, 0, 0, 0, 0, 0, 4000, 4000}

                CalcDACAdjust = True
                lowValue = GetLowValue()
                highValue = GetHighValue()

                ' The slope is in slot units per measured unit. Equal Messwert values divide by
                ' zero in Single arithmetic, which yields Infinity or NaN rather than an
                ' exception. Those results either fail the range checks or fail the Integer
                ' conversion inside the Try, so the method returns False.
                m = (highValue - lowValue) / (MesswertOben - MesswertUnten)

                ' For Endstufe_10V (index 4, range 0 to 10000), slot values 1000 and 9000 measured
                ' as 1000 and 9000 give m = 8000 / 8000 = 1. The high value becomes 9000 + 1 *
                ' (10000 - 9000) = 10000, and the low value becomes 1000 - 1 * (1000 - 0) = 0.
                highValue = highValue + m * (maxValue(m_Endstufe) - MesswertOben)
                lowValue = lowValue - m * (MesswertUnten - minValue(m_Endstufe))

                ' Only the top of highValue and the bottom of lowValue are tested here. A lowValue
                ' above 65535 or a negative highValue is left to the UInt16 conversion inside the
                ' setters.
                If highValue > 65535 Then CalcDACAdjust = False
                If lowValue < 0 Then CalcDACAdjust = False

                If CalcDACAdjust Then
                    ' CType rounds to the nearest integer, with halves going to even, so 2.5
                    ' becomes 2. SetLowValue runs first, so if SetHighValue then throws, the new
                    ' low value is already stored while the method returns False.
                    SetLowValue(CType(lowValue, Integer))

                    SetHighValue(CType(highValue, Integer))
                End If

            Catch ex As OverflowException
                ' Both handlers return False without reporting the exception, unlike GetData.
                CalcDACAdjust = False
            Catch ex As Exception
                CalcDACAdjust = False
            End Try
        End Function
    End Class


    <Serializable(), TypeConverterAttribute(GetType(ExpandableObjectConverter)), Description("FDA")> _
    Partial Public Class DeviceFDAInfo
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Records sit back to back with no gaps: the OriginalHumi group at bytes 0-39,
        ''' OriginalTemp at 40-52, HumiAdjust at 53-81 and TempAdjust at 82-94. The update,
        ''' property, recording and acquire fields follow at 95-122. AquireDate needs a LENGTH of at
        ''' least 123, because the BitConverter calls throw for fields that run past the array.
        ''' </summary>
        Private Data(LENGTH - 1) As Byte

        '*********************************************************************************************************
        '*Original Humidity Curve Group Original Humidity Curve is entered originally into the base dear to this*
        '*time                                                                                                   *
        '*********************************************************************************************************
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalHumiDate() As Date
            Get
                ' The stored count is in 5-second steps after the base date literal, so 720 reads
                ' back as one hour after it. An all-ones value (UInt32.MaxValue) is treated as 0,
                ' giving the base date itself.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 0)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                ' DateDiff gives whole seconds, and dividing by 5 gives a Double that CUInt rounds
                ' to nearest, so 7 seconds stores 1 and reads back as 5 seconds. A date before the
                ' base date makes CUInt throw OverflowException.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 0, 4)
            End Set
        End Property
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalHumiID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 4, 4)
            End Set
        End Property
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalHumiCount() As Byte
            Get
                ' The count is clamped only when read, to at most 10, the number of point slots.
                ' The setter stores any byte, so storing 200 still reads back as 10.
                Return CByte(Math.Min(CInt(Data(8)), 10))
            End Get
            Set(ByVal value As Byte)
                Data(8) = value
            End Set
        End Property
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalTempKompCount() As Byte
            Get
                ' This count is clamped on read to 5, the number of slots in
                ' OriginalTempKompPoints.
                Return CByte(Math.Min(CInt(Data(9)), 5))
            End Get
            Set(ByVal value As Byte)
                Data(9) = value
            End Set
        End Property
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalHumiPoints() As Single()
            Get
                ' All ten slots are returned regardless of OriginalHumiCount.
                Dim res(9) As Single
                For i As Integer = 0 To 9
                    Dim bt As Int16 = BitConverter.ToInt16(Data, 10 + i * 2)
                    ' Each Int16 holds hundredths, so a stored 2346 becomes 23.46.
                    res(i) = CSng(bt / 100)
                Next
                Return res
            End Get
            Set(ByVal value As Single())
                ' Arrays whose length is not exactly 10 are ignored without error. CShort rounds
                ' value * 100, so 23.456 is stored as 2346, while 400 exceeds the Int16 limit of
                ' 327.67 and throws OverflowException.
                If (value.Length = 10) Then
                    For i As Integer = 0 To 9
                        Dim bt As Byte() = BitConverter.GetBytes(CShort(value(i) * 100))
                        Data(10 + i * 2) = bt(0)
                        Data(10 + i * 2 + 1) = bt(1)
                    Next
                End If
            End Set
        End Property
        <CategoryAttribute("OriginalHumi")> _
        Public Property OriginalTempKompPoints() As Single()

            Get
                Dim res(4) As Single
                For i As Integer = 0 To 4
                    ' These five slots follow the ten humidity points at bytes 30 to 39.
                    Dim bt As Int16 = BitConverter.ToInt16(Data, 10 + 20 + i * 2)
                    res(i) = CSng(bt / 100)
                Next
                Return res

            End Get
            Set(ByVal value As Single())
                ' Uses the same hundredths encoding as OriginalHumiPoints; only an array of
                ' exactly 5 is stored.
                If (value.Length = 5) Then
                    For i As Integer = 0 To 4
                        Dim bt As Byte() = BitConverter.GetBytes(CShort(value(i) * 100))
                        Data(10 + 20 + i * 2) = bt(0)
                        Data(10 + 20 + i * 2 + 1) = bt(1)
                    Next
                End If
            End Set
        End Property

        '*********************************************************************************************************
        '*Original Temperature Curve Group Original Temperature Curve is entered originally into the base dear  *
        '*to this time                                                                                           *
        '*********************************************************************************************************
        <CategoryAttribute("OriginalTemp")> _
        Public Property OriginalTempDate() As Date
            Get
                ' Uses the same 5-second date encoding as OriginalHumiDate, at bytes 40-43.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 40)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 40, 4)
            End Set
        End Property
        <CategoryAttribute("OriginalTemp")> _
        Public Property OriginalTempID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 44)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 44, 4)
            End Set
        End Property
        <CategoryAttribute("OriginalTemp")> _
        Public Property OriginalTempCount() As Byte
            Get
                ' This count is clamped on read to 2, matching the two point slots at bytes 49-52.
                Return CByte(Math.Min(CInt(Data(48)), 2))
            End Get
            Set(ByVal value As Byte)
                Data(48) = value
            End Set
        End Property
        <CategoryAttribute("OriginalTemp")> _
        Public Property OriginalTempPoints() As Single()
            Get
                Dim res(1) As Single
                For i As Integer = 0 To 1
                    ' These slots start at the odd offset 49, directly after the count byte.
                    Dim bt As Int16 = BitConverter.ToInt16(Data, 49 + i * 2)
                    res(i) = CSng(bt / 100)
                Next
                Return res
            End Get
            Set(ByVal value As Single())
                If (value.Length = 2) Then
                    For i As Integer = 0 To 1
                        Dim bt As Byte() = BitConverter.GetBytes(CShort(value(i) * 100))
                        Data(49 + i * 2) = bt(0)
                        Data(49 + i * 2 + 1) = bt(1)
                    Next
                End If
            End Set
        End Property
        '*********************************************************************************************************
        '*Humidity Adjust Curve Group Last humidity adjust is entered into the base dear to this time           *
        '*********************************************************************************************************
        <CategoryAttribute("HumiAdjust")> _
        Public Property HumiAdjustDate() As Date
            Get
                ' Uses the same date encoding at bytes 53-56; the other HumiAdjust fields are
                ' addressed relative to 53.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 53)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 53, 4)
            End Set
        End Property
        <CategoryAttribute("HumiAdjust")> _
        Public Property HumiAdjustID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 53 + 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 53 + 4, 4)
            End Set
        End Property
        <CategoryAttribute("HumiAdjust")> _
        Public Property HumiAdjustCount() As Byte
            Get
                ' The getter reads absolute offset 61 and the setter writes 53 + 8, which is the
                ' same byte. The value is clamped on read to 10.
                Return CByte(Math.Min(CInt(Data(61)), 10))
            End Get
            Set(ByVal value As Byte)
                Data(53 + 8) = value
            End Set
        End Property
        <CategoryAttribute("HumiAdjust")> _
        Public Property HumiAdjustPoints() As Single()
            Get
                Dim res(9) As Single
                For i As Integer = 0 To 9
                    ' The ten slots run from byte 62 to byte 81, ending just before TempAdjustDate
                    ' at 82.
                    Dim bt As Int16 = BitConverter.ToInt16(Data, 53 + 9 + i * 2)
                    res(i) = CSng(bt / 100)
                Next
                Return res
            End Get
            Set(ByVal value As Single())
                If (value.Length = 10) Then
                    For i As Integer = 0 To 9
                        Dim bt As Byte() = BitConverter.GetBytes(CShort(value(i) * 100))
                        Data(53 + 9 + i * 2) = bt(0)
                        Data(53 + 9 + i * 2 + 1) = bt(1)
                    Next
                End If
            End Set
        End Property

        '*********************************************************************************************************
        '*Temperature Adjust Curve Group Last temperature adjust is entered into the base dear to this time     *
        '*********************************************************************************************************
        <CategoryAttribute("TempAdjust")> _
        Public Property TempAdjustDate() As Date
            Get
                ' Uses the same date encoding at bytes 82-85.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 82)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 82, 4)
            End Set
        End Property
        <CategoryAttribute("TempAdjust")> _
        Public Property TempAdjustID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 86)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 86, 4)
            End Set
        End Property
        <CategoryAttribute("TempAdjust")> _
        Public Property TempAdjustCount() As Byte
            Get
                ' This count is clamped on read to 2, the two slots at bytes 91-94.
                Return CByte(Math.Min(CInt(Data(90)), 2))
            End Get
            Set(ByVal value As Byte)
                Data(90) = value
            End Set
        End Property
        <CategoryAttribute("TempAdjust")> _
        Public Property TempAdjustPoints() As Single()
            Get
                Dim res(1) As Single
                For i As Integer = 0 To 1
                    Dim bt As Int16 = BitConverter.ToInt16(Data, 90 + 1 + i * 2)
                    res(i) = CSng(bt / 100)
                Next
                Return res
            End Get
            Set(ByVal value As Single())
                If (value.Length = 2) Then
                    For i As Integer = 0 To 1
                        Dim bt As Byte() = BitConverter.GetBytes(CShort(value(i) * 100))
                        Data(90 + 1 + i * 2) = bt(0)
                        Data(90 + 1 + i * 2 + 1) = bt(1)
                    Next
                End If
            End Set
        End Property


        '*********************************************************************************************************
        '*Updated Humidity Curve Group Each time when the default humidity curve is changed the humidity        *
        '*adjustment should be updated. the adjusted humidity shall be gathered counted and entered             *
        '*originally into the FDA and then the base                                                              *
        '*********************************************************************************************************
        Public Property UpdateDate() As Date
            Get
                ' This field and those after it carry no CategoryAttribute. They still follow on
                ' with no gaps: update date at 95, update ID at 99, property date at 103, property
                ' ID at 107, recording date at 111, recording ID at 115 and acquire date at 119.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 95)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 95, 4)
            End Set
        End Property

        Public Property UpdateID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 99)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 99, 4)
            End Set
        End Property

        Public Property PropertyDate() As Date
            Get
                ' 95 + 4 + 4 is 103, right after UpdateID.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 95 + 4 + 4)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 95 + 4 + 4, 4)
            End Set
        End Property


        Public Property PropertyID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 103 + 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 103 + 4, 4)
            End Set
        End Property

        Public Property RecordingDate() As Date
            Get
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 107 + 4)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 107 + 4, 4)
            End Set
        End Property


        Public Property RecordingID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 111 + 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 111 + 4, 4)
            End Set
        End Property

        Public Property AquireDate() As Date
            Get

                ' Offset 119 holds the last four-byte field, which is why the array needs at least
                ' 123 bytes.
                Dim value As UInt32 = BitConverter.ToUInt32(Data, 115 + 4)
                If (value = UInt32.MaxValue) Then
                    value = 0
                End If
                Return #1/1/2000#.AddSeconds(CLng(value) * 5)
            End Get
            Set(ByVal value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)), 0, Data, 115 + 4, 4)
            End Set
        End Property


    End Class
End Class
