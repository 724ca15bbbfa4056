' Reads the device's interval log and rebuilds it as rows of one to six values, each with a time.
' ReadCommand asks for ReadFileSize plus 20 bytes from a fixed address. SetData converts the hex
' reply into 16-bit words with GetWord, stops at an end marker and, for a full ring buffer, moves
' older words to the front. It then walks the words backwards, dating rows from time triples
' decoded by GetTime and from StatusInfo's interval, and scaling each value with GetFloat.
' StatusInfo must hold the logger settings used during recording, because the number of enabled
' channels decides how words group into rows.
Imports System.ComponentModel

Partial Public Class HP23

    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceLogFile
        Implements IReadProperty

        ''' <summary>
        ''' Number of log bytes to request. The value 40000, combined with ring-buffer mode, also
        ''' triggers the reordering in SetData.
        ''' </summary>
        Private m_ReadFileSize As Integer
        Private m_StatusInfo As DeviceLogSettings
        Private m_LoggData As List(Of LoggEntry) = New List(Of LoggEntry)

        Public Property ReadFileSize() As Integer
            Get
                Return m_ReadFileSize
            End Get
            Set(ByVal Value As Integer)
                m_ReadFileSize = Value
            End Set
        End Property

        Public Property StatusInfo() As DeviceLogSettings
            Get
                Return m_StatusInfo
            End Get
            Set(ByVal Value As DeviceLogSettings)
                m_StatusInfo = Value
            End Set
        End Property

        Public ReadOnly Property LoggData() As List(Of LoggEntry)
            Get
                Return m_LoggData
            End Get
        End Property

        Public ReadOnly Property ReadCommand() As String
            Get
                Dim Size As Integer = m_ReadFileSize
                ' Sizes below 39980 get 20 extra bytes, so 1000 becomes 1020 and the request is
                ' "HRD 63C003FC". Larger sizes are sent unchanged, so 40000 becomes "9C40".
                If Size < 39980 Then Size += 20
                Return "HRD " & Format$(&H63C0, "X4") & Format$(Size, "X4")
            End Get
        End Property

        Private Function GetFloat(ByRef WordValue As Short) As Single
            ' Same scaling as the batch decoder, except that every word at or below -32766 becomes
            ' NaN.
            If WordValue <= -32766 Then
                GetFloat = Single.NaN
            ElseIf WordValue < -20000 Then
                GetFloat = CSng(-200 + (WordValue + 20000) / 10)
            ElseIf WordValue <= 20000 Then
                GetFloat = CSng(WordValue / 100)
            Else
                GetFloat = CSng(200 + (WordValue - 20000) / 10)
            End If
        End Function

        Private Function GetTime(ByVal LoWord As Short, ByVal HiWord As Short) As Date
            Dim dSec As Integer
            Dim Byts(3) As Byte

            Try
                ' LoWord supplies the low two bytes and HiWord the high two bytes of the seconds
                ' counted from 1 January 2000.
                Array.Copy(BitConverter.GetBytes(LoWord), 0, Byts, 0, 2)
                Array.Copy(BitConverter.GetBytes(HiWord), 0, Byts, 2, 2)
                dSec = BitConverter.ToInt32(Byts, 0)
                GetTime = #1/1/2000#.AddSeconds(dSec)

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        Private Function GetWord(ByRef DataString As String, ByVal Index As Integer) As Short
            Dim Byts(1) As Byte

            Try
                ' Four hex characters make one word, with the first pair as the low byte. "0180"
                ' gives -32767 and "0080" gives -32768, the two marker values SetData looks for.
                Byts(0) = CByte(Val("&H0" & DataString.Substring(Index, 2)))
                Byts(1) = CByte(Val("&H0" & DataString.Substring(Index + 2, 2)))
                GetWord = BitConverter.ToInt16(Byts, 0)

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim TheTime As Date = Now
            Dim i As Integer
            Dim j As Integer
            Dim InsertIndex As Integer
            Dim WordValue As Short
            Dim ValueCount As Integer = 0

            Try
                ' Each row holds one word per enabled channel. If no channel is enabled, the
                ' method returns and leaves LoggData unchanged.
                If m_StatusInfo.Probe1Humi Then ValueCount += 1
                If m_StatusInfo.Probe1Temp Then ValueCount += 1
                If m_StatusInfo.Probe1Calc Then ValueCount += 1
                If m_StatusInfo.Probe2Humi Then ValueCount += 1
                If m_StatusInfo.Probe2Temp Then ValueCount += 1
                If m_StatusInfo.Probe2Calc Then ValueCount += 1
                If ValueCount = 0 Then Exit Sub

                m_LoggData.Clear()
                Dim Words As New List(Of Short)
                For i = 0 To DataString.Length \ 4 - 1
                    WordValue = GetWord(DataString, i * 4)
                    ' -32768 ends the valid data, and i keeps its index for the ring-buffer step.
                    ' If no marker is found, i ends one past the last word, so that step adds
                    ' nothing.
                    If WordValue = -32768 Then Exit For
                    Words.Add(WordValue)
                Next

                InsertIndex = 0
                ' In a full 40000-byte ring buffer the words after the end marker come before
                ' those ahead of it. They are therefore inserted at the front in their own order,
                ' skipping the marker itself.
                If ReadFileSize = 40000 And StatusInfo.Mode = DeviceLogSettings.eLogMode.RingBuffer Then
                    For i = i + 1 To DataString.Length \ 4 - 1
                        WordValue = GetWord(DataString, i * 4)
                        Words.Insert(InsertIndex, WordValue)
                        InsertIndex += 1
                    Next
                End If

                ' Rows are rebuilt from the last word backwards, stopping when fewer words remain
                ' than one row needs.
                i = Words.Count - 1
                While i >= ValueCount - 1
                    ' A -32767 word ends a triple: the two words before it are the low and high
                    ' halves of a time, and that time applies to the row just before the triple.
                    ' Rows after the last triple are dated backwards from Now.
                    If Words(i) = -32767 Then
                        TheTime = GetTime(Words(i - 2), Words(i - 1))
                        i -= 3
                    Else
                        Dim Values(ValueCount - 1) As Single
                        For j = 0 To ValueCount - 1
                            ' A row is the ValueCount words ending at index i. With ValueCount 2
                            ' and i = 9, the row is Words(8) and Words(9).
                            Values(j) = GetFloat(Words(i - (ValueCount - j - 1)))
                        Next
                        i -= ValueCount
                        m_LoggData.Insert(0, New LoggEntry(TheTime, Values))
                        ' Each earlier row is one logging interval earlier. The step back is
                        ' skipped while the time is not past OLE Automation date 1 (31 December
                        ' 1899).
                        If TheTime.ToOADate > 1 Then
                            TheTime = TheTime.AddSeconds(m_StatusInfo.Intervall.TotalSeconds * -1)
                        End If
                    End If
                End While

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Sub New()
            MyBase.New()
            m_StatusInfo = New DeviceLogSettings
        End Sub


        ''' <summary>
        ''' One rebuilt log row; Values holds one scaled value per enabled channel.
        ''' </summary>
        Public Class LoggEntry

            Private m_Time As Date
            Private m_Values() As Single

            Public Property Time() As Date
                Get
                    Return m_Time
                End Get
                Set(ByVal Value As Date)
                    m_Time = Value
                End Set
            End Property
            Public Property Values() As Single()
                Get
                    Return m_Values
                End Get
                Set(ByVal Value As Single())
                    m_Values = Value
                End Set
            End Property

            Public Sub New(ByVal Time As Date, ByVal Values As Single())
                m_Time = Time
                m_Values = Values
            End Sub

        End Class

    End Class

End Class
