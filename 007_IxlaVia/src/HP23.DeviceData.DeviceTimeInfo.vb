' Carries a date and time for the "TID" write command. GetData encodes it as a decimal count of
' seconds from 1 January 2000, followed by a semicolon.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization


Partial Public Class HP23

    <Serializable(), _
   TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceTimeInfo
        Implements IWriteProperty

#Region "private"
        Private m_Time As Date
#End Region

#Region "Public Properties"

        <Browsable(False)> _
       Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Return New String() {"TID"}
            End Get
        End Property

        Public Property Time() As Date
            Get
                Return m_Time
            End Get
            Set(ByVal Value As Date)
                m_Time = Value
            End Set
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim myCommand(0) As String
            Dim DeviceTime As UInt32

            ' Writes ten decimal digits and a semicolon, so midnight on 2 January 2000 gives
            ' "0000086400;". CUInt throws for times before 2000.
            DeviceTime = CUInt(DateDiff(DateInterval.Second, #1/1/2000#, m_Time, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
            myCommand(0) = Format$(DeviceTime, "0000000000") + ";"

            Return myCommand
        End Function
#End Region

        Public Sub New()
            ' Defaults to the current local time.
            m_Time = Now
        End Sub
        Public Sub New(ByVal userTime As Date)
            m_Time = userTime
        End Sub
    End Class

End Class
