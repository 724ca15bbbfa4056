Imports System.ComponentModel
Imports System.Text
Imports System.Xml.Serialization

Partial Public Class HP23

    ''' <summary>
    ''' Local copy of the 192-byte log settings block at &amp;H200. Byte 0 is status, 1 mode, 2
    ''' value bits, 4–5 interval seconds, and from 32 come eight 20-character batch names.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceLogSettings
        Implements IReadProperty
        Implements IWriteProperty

#Region "private"
        Private m_SlaveMode As Boolean
        ''' <summary>
        ''' Chooses what WriteCommand and GetData produce: the whole block, the LGC parameter
        ''' string, or the batch range with TST. Both calls must see the same value so their arrays
        ''' line up.
        ''' </summary>
        Private m_WriteMode As eWriteMode
        ''' <summary>
        ''' Drives every chunk calculation: Floor(192/52) = 3 for the whole block and Floor((192 −
        ''' 31)/52) = 3 for the batch range.
        ''' </summary>
        Protected Const LENGTH As Integer = 192
        ''' <summary>
        ''' Allocated in New as 192 zero bytes; every property reads and writes it in place.
        ''' </summary>
        Protected Data() As Byte
        ''' <summary>
        ''' ADDRESS is used only for the slave chunk addresses; the single write uses the
        ''' literal "0200".
        ''' </summary>
        Protected Const ADDRESS As Integer = &H200
#End Region

#Region "Public Properties"
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal Value As Boolean)
                m_SlaveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Status and Mode are cast from the raw byte without a check.
        ''' </summary>
        <Category("Settings")> _
        Public Property Status() As eLogStatus
            Get
                ' A stored byte above 2 casts to an eLogStatus value with no name.
                Return CType(Data(0), eLogStatus)
            End Get
            Set(ByVal Value As eLogStatus)
                Data(0) = CByte(Value)
            End Set
        End Property

        <Category("Settings")> _
        Public Property Mode() As eLogMode
            Get
                ' 0 is StartStop and 1 is RingBuffer; other bytes cast through unchanged.
                Return CType(Data(1), eLogMode)
            End Get
            Set(ByVal Value As eLogMode)
                Data(1) = CByte(Value)
            End Set
        End Property

        ''' <summary>
        ''' Value bits 0–5 of byte 2. DeviceLogFile counts the set bits to split the log, so
        ''' they must match the settings the log was written with.
        ''' </summary>
        <Category("Values")> _
        Public Property Probe1Humi() As Boolean
            Get
                Probe1Humi = False
                ' Masks bit 0. Each value setter changes one bit and leaves the other bits of byte
                ' 2 as they are.
                If (Data(2) And &H1) > 0 Then Probe1Humi = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H1)
                Else
                    Data(2) = CByte(Data(2) And &HFE)
                End If
            End Set
        End Property

        <Category("Values")> _
        Public Property Probe1Temp() As Boolean
            Get
                Probe1Temp = False
                If (Data(2) And &H2) > 0 Then Probe1Temp = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H2)
                Else
                    Data(2) = CByte(Data(2) And &HFD)
                End If
            End Set
        End Property

        <Category("Values")> _
        Public Property Probe1Calc() As Boolean
            Get
                Probe1Calc = False
                If (Data(2) And &H4) > 0 Then Probe1Calc = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H4)
                Else
                    Data(2) = CByte(Data(2) And &HFB)
                End If
            End Set
        End Property

        <Category("Values")> _
        Public Property Probe2Humi() As Boolean
            Get
                Probe2Humi = False
                If (Data(2) And &H8) > 0 Then Probe2Humi = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H8)
                Else
                    Data(2) = CByte(Data(2) And &HF7)
                End If
            End Set
        End Property

        <Category("Values")> _
        Public Property Probe2Temp() As Boolean
            Get
                Probe2Temp = False
                If (Data(2) And &H10) > 0 Then Probe2Temp = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H10)
                Else
                    Data(2) = CByte(Data(2) And &HEF)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Bit 5 is the last value flag. Bits 6 and 7 of byte 2 have no property and keep their
        ''' read values.
        ''' </summary>
        <Category("Values")> _
        Public Property Probe2Calc() As Boolean
            Get
                Probe2Calc = False
                If (Data(2) And &H20) > 0 Then Probe2Calc = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(2) = CByte(Data(2) Or &H20)
                Else
                    Data(2) = CByte(Data(2) And &HDF)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unsigned 16-bit seconds, at most 65535 (18:12:15). CUShort rounds fractions and
        ''' throws for negative or larger values.
        ''' </summary>
        <Category("Settings")> _
        Public Property Intervall() As TimeSpan
            Get
                ' Two bytes at 4–5 in host order; 60 s is stored as 3C 00 on a little-endian host.
                Return TimeSpan.FromSeconds(BitConverter.ToUInt16(Data, 4))
            End Get
            Set(ByVal Value As TimeSpan)
                Dim newData() As Byte = BitConverter.GetBytes(CUShort(Value.TotalSeconds))
                Data(4) = newData(0)
                Data(5) = newData(1)
            End Set
        End Property

        ''' <summary>
        ''' The same word shown as a time of day on 1/1/2000. The setter uses only TimeOfDay, so
        ''' times after 18:12:15 throw.
        ''' </summary>
        <Category("Settings")> _
        Public Property IntervallAsDate() As Date
            Get
                ' The same word read as an offset from midnight, so 60 reads as 00:01:00 on
                ' 1/1/2000.
                Return #1/1/2000#.AddSeconds(BitConverter.ToUInt16(Data, 4))
            End Get
            Set(ByVal Value As Date)
                ' TimeOfDay drops the date, so any date at 00:01 stores 60.
                Dim newData() As Byte = BitConverter.GetBytes(CUShort(Value.TimeOfDay.TotalSeconds))
                Data(4) = newData(0)
                Data(5) = newData(1)
            End Set
        End Property

        ''' <summary>
        ''' Batch name n is 20 ASCII bytes at 32 + 20*(n-1): 32, 52, … 172. The last name ends
        ''' at byte 191, the block's final byte.
        ''' </summary>
        <Category("Batch")> _
        Public Property BatchName1() As String
            Get
                ' Trim drops spaces but not NUL bytes, so a name that was never written reads as
                ' 20 NUL characters.
                Return (New ASCIIEncoding).GetString(Data, 32, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                ' PadRight does not shorten, but GetBytes copies only 20 characters, so longer
                ' names are cut. A Nothing value throws, and non-ASCII characters are stored as
                ' '?'.
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 32)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName2() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 52, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 52)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName3() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 72, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 72)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName4() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 92, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 92)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName5() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 112, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 112)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName6() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 132, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 132)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName7() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 152, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 152)
            End Set
        End Property

        <Category("Batch")> _
        Public Property BatchName8() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, 172, 20).Trim
            End Get
            Set(ByVal Value As String)
                Dim ascEncoding As New ASCIIEncoding
                Value = Value.PadRight(20)
                ascEncoding.GetBytes(Value, 0, 20, Data, 172)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore, so a deserialized object starts at WRITE_ALL, the value 0.
        ''' </summary>
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal value As eWriteMode)
                m_WriteMode = value
            End Set
        End Property

        ''' <summary>
        ''' &amp;H200 with length 192 (&amp;HC0).
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "HRD 020000C0"
            End Get
        End Property

        ''' <summary>
        ''' Must match GetData entry for entry. WRITE_ALL in slave mode: four HWR. WRITE_LOG:
        ''' one LGC. WRITE_BATCH: HWR and TST, or four HWR and TST in slave mode.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' One slot by default, used as-is by WRITE_ALL in normal mode and by WRITE_LOG. A
                ' WriteMode outside 0–2 returns it with Nothing inside.
                Dim myCommand(0) As String
                Dim i As Integer

                If WriteMode = eWriteMode.WRITE_ALL Then
                    If Not SlaveMode Then
                        myCommand(0) = "HWR"
                    Else
                        ' Floor(192/52) = 3 gives four chunks of 52, 52, 52 and 36 bytes at
                        ' &H200, &H234, &H268 and &H29C.
                        ReDim myCommand(CInt(Math.Floor(LENGTH / 52)))
                        ' Bound 3 fills HWR at slots 0–3; WRITE_ALL adds no TST in either mode.
                        For i = 0 To CInt(Math.Floor(LENGTH / 52))
                            myCommand(i) = "HWR"
                        Next
                    End If
                ElseIf WriteMode = eWriteMode.WRITE_LOG Then
                    ' LGC goes with the decimal parameter string that GetData builds for
                    ' WRITE_LOG, not with a hex payload.
                    myCommand(0) = "LGC"
                ElseIf WriteMode = eWriteMode.WRITE_BATCH Then
                    If Not SlaveMode Then
                        ReDim myCommand(1)
                        myCommand(0) = "HWR"
                        myCommand(1) = "TST"
                    Else
                        ' (192 − 31) / 52 ≈ 3.10 and Floor gives 3, so the array has five slots:
                        ' HWR at 0–3 and TST at 4.
                        ReDim myCommand(CInt(Math.Floor((LENGTH - 31) / 52) + 1))
                        For i = 0 To CInt(Math.Floor((LENGTH - 31) / 52))
                            myCommand(i) = "HWR"
                        Next
                        ' i is 4 after the loop, which is the TST slot.
                        myCommand(i) = "TST"
                    End If
                End If
                Return myCommand
            End Get
        End Property
#End Region

#Region "Public Methodes"
        ''' <summary>
        ''' Needs 384 hex characters.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Try
                For i = 0 To LENGTH - 1
                    ' Data is a member, so a short string leaves the bytes parsed before the
                    ' Substring exception updated and the rest as they were. The error is
                    ' reported, not rethrown.
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim myCommand(0) As String

            Try
                Dim i As Integer
                Dim j As Integer

                If WriteMode = eWriteMode.WRITE_ALL Then
                    If Not SlaveMode Then
                        ' The literal equals Format(ADDRESS, "X4"); the payload is 4 + 384 = 388
                        ' characters.
                        myCommand(0) = "0200"
                        For i = 0 To LENGTH - 1
                            myCommand(0) += Format$(Data(i), "X2")
                        Next
                    Else
                        ReDim myCommand(CInt(Math.Floor(LENGTH / 52)))
                        For i = 0 To CInt(Math.Floor(LENGTH / 52))
                            myCommand(i) = Format$(ADDRESS + i * 52, "X4")
                            For j = 0 To 51
                                If 52 * i + j >= LENGTH Then Exit For

                                myCommand(i) += Format$(Data(52 * i + j), "X2")
                            Next
                        Next
                    End If
                ElseIf WriteMode = eWriteMode.WRITE_LOG Then
                    ' Decimal fields separated by ';': status, mode, value bits, interval.
                    ' Running ring buffer, bits 3, 60 s gives "1;1;003;00060;".
                    myCommand(0) = Format$(Data(0), "0") & ";"
                    myCommand(0) &= Format$(Data(1), "0") & ";"
                    ' Value bits are padded to three digits. The interval goes through the
                    ' Intervall property, so the stored word prints as whole seconds in five
                    ' digits, up to 65535.
                    myCommand(0) &= Format$(Data(2), "000") & ";"
                    myCommand(0) &= Format$(Intervall.TotalSeconds, "00000") & ";"
                ElseIf WriteMode = eWriteMode.WRITE_BATCH Then
                    ' WRITE_BATCH writes byte 31 to the end from &H21F, which covers all batch
                    ' names. In slave mode the 161 bytes go in chunks of 52, 52, 52 and 5.
                    If Not SlaveMode Then
                        ReDim myCommand(1)
                        ' &H21F is &H200 + 31, the device address of Data(31), so the address and
                        ' the byte offsets stay aligned.
                        myCommand(0) = "021F"
                        ' 161 bytes, giving 322 hex digits after the address.
                        For i = 31 To LENGTH - 1
                            myCommand(0) += Format$(Data(i), "X2")
                        Next
                    Else
                        Dim BatchAddress As Integer = &H21F
                        Dim BatchLength As Integer = LENGTH - 31
                        ' Five slots: four chunks, then the TST parameter at the end.
                        ReDim myCommand(CInt(Math.Floor(BatchLength / 52)) + 1)
                        For i = 0 To CInt(Math.Floor(BatchLength / 52))
                            ' Chunk i starts at &H21F + 52*i and reads Data from 31 + 52*i. The
                            ' last chunk, at &H2BB, carries bytes 187–191.
                            myCommand(i) = Format$(BatchAddress + i * 52, "X4")
                            For j = 0 To 51
                                ' Compares against BatchLength, not LENGTH, because j and i count
                                ' from byte 31 here.
                                If 52 * i + j >= BatchLength Then Exit For

                                myCommand(i) += Format$(Data(52 * i + j + 31), "X2")
                            Next
                        Next
                    End If
                    ' The trailing TST gets "18;" as its parameter; in the non-slave case this
                    ' fills the second entry.
                    myCommand(myCommand.Length - 1) = "18;"
                End If
                Return myCommand
            Catch ex As Exception
                ' After the report the function ends without a Return and gives Nothing.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        Public Sub New()
            ' Data starts as 192 zero bytes: status stopped, start-stop mode, no value bits,
            ' interval 0 and empty batch names.
            ReDim Data(LENGTH - 1)
        End Sub

        ''' <summary>
        ''' Index 0–7; any other index returns Nothing.
        ''' </summary>
        Public Function GetBatchName(ByVal Index As Integer) As String
            ' Reads through the BatchNameN properties, so each name is decoded and trimmed exactly
            ' as those getters do.
            If Index = 0 Then GetBatchName = BatchName1
            If Index = 1 Then GetBatchName = BatchName2
            If Index = 2 Then GetBatchName = BatchName3
            If Index = 3 Then GetBatchName = BatchName4
            If Index = 4 Then GetBatchName = BatchName5
            If Index = 5 Then GetBatchName = BatchName6
            If Index = 6 Then GetBatchName = BatchName7
            If Index = 7 Then GetBatchName = BatchName8
        End Function
#End Region

#Region "Enum"
        ''' <summary>
        ''' Stored in byte 1; WRITE_LOG sends it as a single decimal digit.
        ''' </summary>
        Public Enum eLogMode
            StartStop = 0
            RingBuffer = 1
        End Enum

        Public Enum eLogStatus
            LOG_STOPPED = 0
            LOG_RUNNING = 1
            ' Written while stopped, it clears the log; the status is then written back as stopped.
            LOG_CLEAR = 2
        End Enum

        Public Enum eWriteMode
            WRITE_ALL = 0
            WRITE_LOG = 1
            WRITE_BATCH = 2
        End Enum
#End Region

    End Class

End Class
