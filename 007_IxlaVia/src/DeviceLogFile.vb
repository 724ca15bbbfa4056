' Decodes the logger's stored records into timestamped humidity and temperature entries. It
' depends on a DeviceLogSettings in StatusInfo that has already been filled by that class's
' SetData. ReadCommand takes its byte count from that object, and SetData takes the entry count,
' start time and step from it. Each record is three bytes. In ring-buffer mode after an overflow,
' SetData finds a record of three 255 bytes and starts just after it, wrapping at 2001 records.
Imports System.ComponentModel

Partial Public Class HygroClip
    Inherits DeviceBase

#Region "Log-File"

    <DescriptionAttribute("Logg File"), _
    TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceLogFile
        Implements IReadProperty

#Region "L圜al-Var"
        Protected m_StatusInfo As DeviceLogSettings
#End Region

#Region "Var"
        Protected m_LoggData As New List(Of LoggEntry)
#End Region

#Region "Pro"
        Public Property StatusInfo() As DeviceLogSettings
            Get
                Return m_StatusInfo
            End Get
            Set(ByVal value As DeviceLogSettings)
                m_StatusInfo = value
            End Set
        End Property

        Public ReadOnly Property LoggData() As List(Of LoggEntry)
            Get
                Return m_LoggData
            End Get
        End Property
#End Region

#Region "Methodes"
        Public Overridable ReadOnly Property ReadCommand() As String
            Get
                Dim length As Integer

                If (m_StatusInfo.Status = DeviceLogSettings.eLogStatus.StartedAndOverflow Or _
                m_StatusInfo.Status = DeviceLogSettings.eLogStatus.StoppedAndOverflow) Then
                    ' An overflow reads one extra record. For example, Size 2000 gives (2000 + 1)
                    ' * 3 = 6003 and "ERD 0;2176;6003;", while a plain Size of 10 gives 30,
                    ' formatted "0030".
                    length = (m_StatusInfo.Size + 1) * 3
                Else
                    length = m_StatusInfo.Size * 3
                End If

                Return "ERD 0;" + Format(2176, "0000") + ";" + _
                Format(length, "0000") + ";"

            End Get
        End Property

        Public Overridable Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try

                Dim SplitData() As String = DataString.Split(";"c)
                Dim time As Date
                ' The array is sized to SplitData.Length, so the item after the trailing semicolon
                ' leaves the last byte at 0. CByte throws on text that is not a number from 0 to
                ' 255.
                Dim Data(SplitData.Length - 1) As Byte
                Dim i As Integer, iByte As Integer
                Dim act As UInt16
                Dim humi As Single, temp As Single
                Dim value As Integer
                Dim offset As Integer

                For i = 0 To SplitData.Length - 2
                    Data(i) = CByte(SplitData(i))
                Next

                time = m_StatusInfo.StartTime
                offset = 0

                ' The length test guarantees bytes 0 to 6002 exist, so the search, which reads up
                ' to index 6000 + 2, stays in bounds.
                If (m_StatusInfo.Mode = DeviceLogSettings.eLogMode.RingBuffer) _
                AndAlso (m_StatusInfo.Status = DeviceLogSettings.eLogStatus.StartedAndOverflow Or _
                m_StatusInfo.Status = DeviceLogSettings.eLogStatus.StoppedAndOverflow) _
                AndAlso (Data.Length >= (2000 * 3) + 3) Then

                    For i = 0 To 2000 * 3 Step 3
                        If Data(i) = Byte.MaxValue And Data(i + 1) = Byte.MaxValue And Data(i + 2) = Byte.MaxValue Then
                            ' Starts at the record after the all-255 one. A match at bytes 300 to
                            ' 302 gives 300 / 3 + 1 = 101.
                            offset = CInt(i / 3 + 1)
                            Exit For
                        End If
                    Next

                End If

                ' The list is cleared only after parsing succeeds, so a bad reply keeps the
                ' previous entries, and a later error leaves a partial list.
                m_LoggData.Clear()

                For i = 0 To m_StatusInfo.Size - 1
                    ' Record indexes wrap over 2001 slots. With offset 101, entry 1899 reads
                    ' record 2000 (bytes 6000 to 6002), and entry 1900 wraps to record 0.
                    If (i + offset) < 2001 Then
                        iByte = (i + offset) * 3
                    Else
                        iByte = (i + offset - 2001) * 3
                    End If
                    ' The three bytes form a 24-bit value, low byte first. The low 10 bits hold
                    ' humidity in tenths, and the upper bits hold temperature in twentieths offset
                    ' by 100. For example, bytes 244, 17, 39 give 2560500, which is humidity 500 /
                    ' 10 = 50 and temperature 2500 / 20 - 100 = 25.
                    value = CInt(Data(iByte) + (256 * CInt(Data(iByte + 1))) + (65536 * CInt(Data(iByte + 2))))
                    act = CType(value And &H3FF, UInt16)
                    ' A field whose bits are all set (1023 here, 16383 for temperature) becomes
                    ' NaN.
                    If act = &H3FF Then
                        humi = Single.NaN
                    Else
                        humi = CSng(act / 10)
                    End If
                    act = CType((value \ 1024), UInt16)
                    If act = &H3FFF Then
                        temp = Single.NaN
                    Else
                        temp = CSng(act / 20 - 100)
                    End If
                    m_LoggData.Add(New LoggEntry(time, humi, temp))
                    ' Timestamps start at StatusInfo.StartTime and advance one Intervall per
                    ' entry.
                    time = time.Add(m_StatusInfo.Intervall)
                Next

            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
#End Region

#Region "New"
        Public Sub New()
            ' Gives ReadCommand and SetData settings to read before StatusInfo is assigned. Its
            ' Size of 0 requests no records.
            m_StatusInfo = New DeviceLogSettings

        End Sub
#End Region

#Region "LoggEntry"
        Public Class LoggEntry
#Region "Var"
            Private m_Time As Date
            Private m_Humidity As Single
            Private m_Temperature As Single
#End Region

#Region "Pro"
            Public Property Time() As Date
                Get
                    Return m_Time
                End Get
                Set(ByVal value As Date)
                    m_Time = value
                End Set
            End Property

            Public Property Humidity() As Single
                Get
                    Return m_Humidity
                End Get
                Set(ByVal value As Single)
                    m_Humidity = value
                End Set
            End Property

            Public Property Temperature() As Single
                Get
                    Return m_Temperature
                End Get
                Set(ByVal value As Single)
                    m_Temperature = value
                End Set
            End Property
#End Region

#Region "New"
            Public Sub New(ByVal Time As Date, ByVal Humi As Single, ByVal Temp As Single)
                m_Time = Time
                m_Humidity = Humi
                m_Temperature = Temp
            End Sub
#End Region

        End Class
#End Region

    End Class
#End Region

End Class
