' Holds a clock value to be sent to the device as whole seconds counted from the fixed epoch that
' ReadLogFile uses to decode log timestamps. HL1Device.Write takes WriteCommand and GetData and
' sends one "TID" message carrying that count.
Namespace HL1
Public Class HL1DeviceTimeInfo
	Implements IWriteProperty

	Private m_Time As Date

	Public Property Time() As Date
		Get
			Return m_Time
		End Get
		Set(ByVal value As Date)
			' The value is clamped to the range a 4-byte unsigned count can hold, and sub-second
			' parts are dropped.
			Dim sec As Long = DateDiff(DateInterval.Second, New Date(630822816000000000L), value)
            sec = Math.Max(sec, 0)
            sec = Math.Min(sec, UInt32.MaxValue)
            m_Time = New Date(630822816000000000L).AddSeconds(sec)
		End Set
	End Property

    Public Sub New()
        ' Defaults to the current local time.
        Me.New(Now)
    End Sub


	Public Sub New(ByVal time As Date)
		Me.Time = time
	End Sub

	Public Function GetData() As String() Implements IWriteProperty.GetData
		Dim sec As Long = DateDiff(DateInterval.Second, New Date(630822816000000000L), Time)
		Return New String() {sec.ToString()}
	End Function

	Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
		Get
			Return New String() {"TID"}
		End Get
	End Property
End Class
End Namespace
