Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization

Partial Public Class HP23


    ''' <summary>
    ''' Local copy of the 64-byte block at &amp;H1C0. It holds five date/ID pairs at 0–39, each
    ''' date a 32-bit count of 5-second steps since 1/1/2000 and each ID a signed 32-bit value.
    ''' Bytes 40–63 have no property but are written back as read.
    ''' </summary>
    <Serializable(), _
    TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceFDAInfo
        Implements IReadProperty
        Implements IWriteProperty

#Region "privat"
        ''' <summary>
        ''' GetData writes it as "01C0". In slave mode the second chunk starts at ADDRESS + 32.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H1C0
        ''' <summary>
        ''' At 64 bytes, slave mode splits the block into two even 32-byte chunks rather than the
        ''' 52-byte chunks used elsewhere.
        ''' </summary>
        Protected Const LENGTH As Integer = 64
        ''' <summary>
        ''' Zeroed at construction, so before SetData every date reads as 1/1/2000 and every ID as
        ''' 0.
        ''' </summary>
        Protected Data(LENGTH - 1) As Byte
        ''' <summary>
        ''' WriteCommand and GetData both branch on this flag, so it must hold one value across both
        ''' calls.
        ''' </summary>
        Private m_SlaveMode As Boolean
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
        ''' &amp;HFFFFFFFF reads as 1/1/2000. The setter divides with "/" and CUInt rounds to
        ''' the nearest step: 12 s gives 2 (10 s) and 13 s gives 3 (15 s). Dates before 2000
        ''' throw.
        ''' </summary>
        Public Property UpdateDate() As Date
            Get
                Dim Secs As UInt32

                ' Read as unsigned, so counts above 2^31 still move forward in time.
                Secs = BitConverter.ToUInt32(Data, 0)
                If Secs = UInt32.MaxValue Then Secs = 0

                ' UInt32 times Integer widens to Long, so even the largest count, about 2.1e10
                ' seconds or roughly 680 years, adds without overflow.
                Return #1/1/2000#.AddSeconds(Secs * 5)
            End Get

            Set(ByVal value As Date)
                ' One hour after 1/1/2000 stores 3600 / 5 = 720, which is bytes D0 02 00 00 on a
                ' little-endian host.
                Array.Copy( _
                 BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 5)), _
                     0, Data, 0, 4)

            End Set
        End Property
        ''' <summary>
        ''' Signed 32-bit at bytes 4–7 in host order, so negative IDs round-trip unchanged.
        ''' </summary>
        Public Property UpdateID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 4, 4)
            End Set
        End Property

        ''' <summary>
        ''' Same encoding as UpdateDate, at bytes 8–11.
        ''' </summary>
        Public Property PropertyDate() As Date
            Get
                Dim Secs As UInt32

                Secs = BitConverter.ToUInt32(Data, 8)
                If Secs = UInt32.MaxValue Then Secs = 0

                Return #1/1/2000#.AddSeconds(Secs * 5)
            End Get

            Set(ByVal value As Date)
                Array.Copy( _
                 BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 5)), _
                     0, Data, 8, 4)

            End Set
        End Property
        Public Property PropertyID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 12)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 12, 4)
            End Set
        End Property


        ''' <summary>
        ''' Same encoding as UpdateDate, at bytes 16–19.
        ''' </summary>
        Public Property RecordingDate() As Date
            Get
                Dim Secs As UInt32

                Secs = BitConverter.ToUInt32(Data, 16)
                If Secs = UInt32.MaxValue Then Secs = 0

                Return #1/1/2000#.AddSeconds(Secs * 5)
            End Get

            Set(ByVal value As Date)
                Array.Copy( _
                 BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 5)), _
                     0, Data, 16, 4)

            End Set
        End Property
        Public Property RecordingID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 20)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 20, 4)
            End Set
        End Property


        ''' <summary>
        ''' Same encoding as UpdateDate, at bytes 24–27 and 32–35 for Time2.
        ''' </summary>
        Public Property Time1Date() As Date
            Get
                Dim Secs As UInt32

                Secs = BitConverter.ToUInt32(Data, 24)
                If Secs = UInt32.MaxValue Then Secs = 0

                Return #1/1/2000#.AddSeconds(Secs * 5)
            End Get

            Set(ByVal value As Date)
                Array.Copy( _
                 BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 5)), _
                     0, Data, 24, 4)

            End Set
        End Property
        Public Property Time1ID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 28)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 28, 4)
            End Set
        End Property

        Public Property Time2Date() As Date
            Get
                Dim Secs As UInt32 = BitConverter.ToUInt32(Data, 32)
                If Secs = UInt32.MaxValue Then Secs = 0

                Return #1/1/2000#.AddSeconds(Secs * 5)
            End Get

            Set(ByVal value As Date)
                Array.Copy( _
                 BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 5)), _
                     0, Data, 32, 4)

            End Set
        End Property
        ''' <summary>
        ''' Bytes 36–39, the last field in the block that has a property.
        ''' </summary>
        Public Property Time2ID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 36)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 36, 4)
            End Set
        End Property

        ''' <summary>
        ''' &amp;H1C0 with length 64 (&amp;H40).
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get

                ' Gives the same text as "HRD " & Format(ADDRESS, "X4") & Format(LENGTH, "X4").
                Return "HRD 01C00040"
            End Get
        End Property

        ''' <summary>
        ''' Slave mode writes two 32-byte chunks, at &amp;H1C0 and &amp;H1E0, matching GetData.
        ''' </summary>
        <Browsable(False)> _
       Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Neither mode adds a TST entry. The count here, one or two, equals the number of
                ' entries GetData returns.
                Dim myCommand(0) As String

                If Not SlaveMode Then
                    myCommand(0) = "HWR"
                Else
                    ReDim myCommand(1)
                    myCommand(0) = "HWR"
                    myCommand(1) = "HWR"
                End If
                Return myCommand
            End Get
        End Property

#End Region

#Region "Public-Methodes"



        ''' <summary>
        ''' Needs 128 hex characters.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer

            Try
                For i = 0 To LENGTH - 1
                    ' Data is a member, so a string shorter than 128 characters leaves the bytes
                    ' parsed before the Substring exception updated and the rest unchanged. The
                    ' error is reported and not rethrown.
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next
            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim i As Integer
            Dim myCommand(0) As String

            If Not SlaveMode Then
                ' Normal mode: "01C0" followed by 128 hex digits.
                myCommand(0) = Format$(ADDRESS, "X4")
                For i = 0 To LENGTH - 1
                    myCommand(0) += Format$(Data(i), "X2")
                Next
            Else
                ReDim myCommand(1)
                ' Slave mode: "01C0" with bytes 0–31, then "01E0" with bytes 32–63.
                myCommand(0) = Format$(ADDRESS, "X4")
                For i = 0 To 31
                    myCommand(0) += Format$(Data(i), "X2")
                Next
                myCommand(1) = Format$(ADDRESS + 32, "X4")
                For i = 32 To LENGTH - 1
                    myCommand(1) += Format$(Data(i), "X2")
                Next
            End If
            Return myCommand

        End Function

#End Region

    End Class

End Class
