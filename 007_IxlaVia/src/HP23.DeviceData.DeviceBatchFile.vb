' Reads one stored batch of records from the device and turns it into pairs of values, each with a
' time. ReadCommand builds an "HRD" request. Its address comes from BatchNumber and its length
' from the matching BatchSize field of StatusInfo. The hex reply is then passed to SetData, which
' cuts it into 16-character records and decodes each one with GetTime and GetValue into a
' LoggEntry in LoggData. StatusInfo must be filled in and BatchNumber set before ReadCommand is
' read, and each SetData call clears LoggData first.
Imports System.ComponentModel
Imports IxlaVia.Communication

Partial Public Class HP23


    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceBatchFile
        Implements IReadProperty


        ''' <summary>
        ''' Supplies the record counts BatchSize1 to BatchSize8 that size the request; the
        ''' constructor creates an empty one so ReadCommand never meets Nothing.
        ''' </summary>
        Private m_StatusInfo As DeviceStatusInfo
        ''' <summary>
        ''' Selects one of the eight batches, 0 to 7.
        ''' </summary>
        Private m_BatchNumber As Integer

        ''' <summary>
        ''' SetData refills this same list instance on every call, so callers holding LoggData see
        ''' each new read.
        ''' </summary>
        Private m_LoggData As List(Of LoggEntry) = New List(Of LoggEntry)

        Public Property StatusInfo() As DeviceStatusInfo
            Get
                Return m_StatusInfo
            End Get
            Set(ByVal Value As DeviceStatusInfo)
                m_StatusInfo = Value
            End Set
        End Property

        Public Property BatchNumber() As Integer
            Get
                Return m_BatchNumber
            End Get
            Set(ByVal Value As Integer)
                m_BatchNumber = Value
            End Set
        End Property

        Public ReadOnly Property LoggData() As List(Of LoggEntry)
            Get
                Return m_LoggData
            End Get
        End Property

        Public ReadOnly Property ReadCommand() As String
            Get
                Dim Help As String

                ' Reading this property can change BatchNumber: any value above 7 is written back
                ' as 0. A negative value passes through and matches none of the branches below, so
                ' no length is appended.
                If m_BatchNumber > 7 Then m_BatchNumber = 0
                ' Each batch sits 500 units after the previous one, starting at 2400, printed as
                ' four hex digits. Batch 0 gives "0960", batch 1 gives 2900 = "0B54" and batch 7
                ' gives 5900 = "170C".
                Help = "HRD " & Format$(2400 + m_BatchNumber * 500, "X4")

                ' The length is the batch's record count times 8, one 8-byte record per entry.
                ' With BatchSize1 = 10 the request for batch 0 is "HRD 09600050".
                If m_BatchNumber = 0 Then _
                    Help &= Format$(m_StatusInfo.BatchSize1 * 8, "X4")

                If m_BatchNumber = 1 Then _
                    Help &= Format$(m_StatusInfo.BatchSize2 * 8, "X4")

                If m_BatchNumber = 2 Then _
                    Help &= Format$(m_StatusInfo.BatchSize3 * 8, "X4")

                If m_BatchNumber = 3 Then _
                    Help &= Format$(m_StatusInfo.BatchSize4 * 8, "X4")

                If m_BatchNumber = 4 Then _
                    Help &= Format$(m_StatusInfo.BatchSize5 * 8, "X4")

                If m_BatchNumber = 5 Then _
                    Help &= Format$(m_StatusInfo.BatchSize6 * 8, "X4")

                If m_BatchNumber = 6 Then _
                    Help &= Format$(m_StatusInfo.BatchSize7 * 8, "X4")

                If m_BatchNumber = 7 Then _
                    Help &= Format$(m_StatusInfo.BatchSize8 * 8, "X4")

                Return Help

            End Get
        End Property
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim TheTime As Date
            Dim Offset As Integer
            Dim i As Integer
            Dim Help(2) As Single

            Try
                m_LoggData.Clear()
                ' Each record is 16 hex characters (8 bytes). A tail shorter than a full record is
                ' ignored, and Offset starts at 0.
                For i = 0 To DataString.Length \ 16 - 1
                    ' Within a record, characters 0–7 hold the time, 8–11 the value stored as Humi
                    ' and 12–15 the value stored as Temp.
                    TheTime = GetTime(DataString, Offset)
                    Help(0) = GetValue(DataString, Offset + 8)
                    Help(1) = GetValue(DataString, Offset + 12)
                    Offset += 16
                    m_LoggData.Add(New LoggEntry(TheTime, Help(0), Help(1)))
                Next

            Catch ex As Exception
                ' A malformed record ends the loop here and leaves LoggData with the entries
                ' decoded before it.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Private Function GetValue( _
            ByRef DataString As String, _
            ByVal Index As Integer) As Single
            Dim WordValue As Short
            Dim Byts(1) As Byte

            Try
                ' Each hex pair is parsed with Val behind an "&H0" prefix, and the first pair
                ' becomes the low byte of the 16-bit word.
                Byts(0) = CByte(Val("&H0" & DataString.Substring(Index, 2)))
                Byts(1) = CByte(Val("&H0" & DataString.Substring(Index + 2, 2)))
                WordValue = BitConverter.ToInt16(Byts, 0)
                ' The marker -32766 means no reading and becomes NaN. Between -20000 and 20000 the
                ' value carries two decimals, so 2345 gives 23.45. Beyond that range each step is
                ' 0.1, so 20500 gives 200 + 500/10 = 250 and -20500 gives -250.
                If WordValue = -32766 Then
                    GetValue = Single.NaN
                ElseIf WordValue < -20000 Then
                    GetValue = CSng(-200 + (WordValue + 20000) / 10)
                ElseIf WordValue <= 20000 Then
                    GetValue = CSng(WordValue / 100)
                Else
                    GetValue = CSng(200 + (WordValue - 20000) / 10)
                End If

            Catch ex As Exception
                ' After an exception the function returns its default value, 0.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function

        Private Function GetTime( _
            ByRef DataString As String, _
            ByVal Index As Integer) As Date
            Dim dSec As Integer
            Dim Byts(3) As Byte

            Try
                Byts(0) = CByte(Val("&H0" & DataString.Substring(Index, 2)))
                Byts(1) = CByte(Val("&H0" & DataString.Substring(Index + 2, 2)))
                Byts(2) = CByte(Val("&H0" & DataString.Substring(Index + 4, 2)))
                Byts(3) = CByte(Val("&H0" & DataString.Substring(Index + 6, 2)))

                ' The four bytes form a signed count of seconds from 1 January 2000. "10000000"
                ' gives 16, which is 00:00:16 on that day.
                dSec = BitConverter.ToInt32(Byts, 0)
                GetTime = #1/1/2000#.AddSeconds(dSec)

            Catch ex As Exception
                ' After an exception the result is the Date default.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function

        Public Sub New()
            MyBase.New()
            m_StatusInfo = New DeviceStatusInfo
        End Sub


        ''' <summary>
        ''' One decoded record; SetData puts the first value into Humi and the second into Temp.
        ''' </summary>
        Public Class LoggEntry

            Private m_Time As Date
            Private m_Humi As Single
            Private m_Temp As Single

            Public Property Time() As Date
                Get
                    Return m_Time
                End Get
                Set(ByVal Value As Date)
                    m_Time = Value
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
            Public Property Temp() As Single
                Get
                    Return m_Temp
                End Get
                Set(ByVal Value As Single)
                    m_Temp = Value
                End Set
            End Property

            Public Sub New(ByVal Time As Date, ByVal Humi As Single, ByVal Temp As Single)
                m_Time = Time
                m_Humi = Humi
                m_Temp = Temp
            End Sub

        End Class

    End Class

End Class
