' Defines HL1 logger commands and a container for logged readings. HL1DeviceClearLog sends CLR
' with no payload. HL1DeviceLogAutoStartStopConfig reads and writes LGA as two enable flags
' followed by two times counted in whole seconds from one fixed epoch. HL1DeviceLogFile holds
' LogFileEntry records, each carrying a timestamp, humidity and temperature.
Namespace HL1

''' <summary>
''' Hl1 logfile access
''' </summary>


#Region "Write commands"
'Clear log
Public Class HL1DeviceClearLog
  Implements IWriteProperty

  Public Function GetData() As String() Implements IWriteProperty.GetData
    Return {""}
  End Function

  Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
    Get
      Return {"CLR"}
    End Get
  End Property
End Class
#End Region


#Region "Auto start stop config"
Public Class HL1DeviceLogAutoStartStopConfig
  Implements IReadProperty
  Implements IWriteProperty

  Public Property AutoStartEnable As Boolean
  Public Property AutoStopEnable As Boolean
  Public Property AutoStartTime As Date
  Public Property AutoStopTime As Date

  'Read cmd
  Public ReadOnly Property ReadCommand As String
    Get
      Return "LGA"
    End Get
  End Property

  Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
    Try
      ' 0;0;3687951150;1687951056
      ' 0; #Guard Time exact not correct
      ' 1 ; 1; 1526888321; 1526883776
      '  0 ; 0;2015142360233333 ; 4356924069533333
      Dim sData() As String = DataString.Split(";")
      ' Only the value 1 sets a flag, so any other number clears it. Integer.Parse accepts
      ' surrounding spaces, so a field such as " 1 " still parses.
      AutoStartEnable = Integer.Parse(sData(0)) = 1
      AutoStopEnable = Integer.Parse(sData(1)) = 1

      Dim dtTemp As New Date(630822816000000000L)    '1.1.2000 UTC           
      ' For example, a field of 3600 gives one hour after the epoch. If a field fails to parse or
      ' is out of range, the exception is caught and logged, and the properties assigned before
      ' that point keep their new values.
      AutoStartTime = dtTemp.AddSeconds(Long.Parse(sData(2)))
      AutoStopTime = dtTemp.AddSeconds(Long.Parse(sData(3)))
    Catch ex As Exception
      Communication.ExceptionHandling(ex.Message, ex.StackTrace)
    End Try
  End Sub

  '##########################################################################################################################
  'Write cmds
  Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
    Get
      Return {"LGA"}
    End Get
  End Property

  Public Function GetData() As String() Implements IWriteProperty.GetData
    ' 0;0;3687951150;1687951056
    Dim sb As New Text.StringBuilder
    sb.Append(String.Format("{0};", IIf(AutoStartEnable, "1", "0")))
    sb.Append(String.Format("{0};", IIf(AutoStopEnable, "1", "0")))

    ' These are the inverse of SetData, counting whole seconds from the same epoch. Each field
    ' ends with a semicolon, so enabled/disabled flags with times 60 s and 120 s after the epoch
    ' give "1;0;60;120;".
    sb.Append(String.Format("{0};", DateDiff(DateInterval.Second, New Date(630822816000000000L), AutoStartTime)))    '1.1.2000 UTC
    sb.Append(String.Format("{0};", DateDiff(DateInterval.Second, New Date(630822816000000000L), AutoStopTime)))    '1.1.2000 UTC

    Return {sb.ToString}
  End Function
End Class
#End Region

Public Class HL1DeviceLogFile
  Public Class LogFileEntry
    Private m_TimeStamp As Date
    Private m_Humidity As Single
    Private m_Temperature As Single

    Public ReadOnly Property TimeStamp As Date
      Get
        Return m_TimeStamp
      End Get
    End Property
    Public ReadOnly Property Humidity As Single
      Get
        Return m_Humidity
      End Get
    End Property
    Public ReadOnly Property Temperature As Single
      Get
        Return m_Temperature
      End Get
    End Property
    Public Sub New(ByVal time As Date, ByVal humi As Single, ByVal temp As Single)
      m_TimeStamp = time
      ' A humidity below 0 or above 100 is stored as NaN rather than rejected. Temperature is kept
      ' unchecked.
      If (humi < 0) Or (humi > 100) Then
        m_Humidity = Single.NaN
      Else
        m_Humidity = humi
      End If
      m_Temperature = temp
    End Sub

  End Class

  Private m_Entries As List(Of LogFileEntry)
  ''' <summary>
  ''' The property returns the list itself, so callers add to or clear the stored entries directly.
  ''' </summary>
  Public ReadOnly Property Entries As List(Of LogFileEntry)
    Get
      Return m_Entries
    End Get
  End Property

  Public Sub New()
    m_Entries = New List(Of LogFileEntry)
  End Sub


End Class

''' <summary>
''' Unit type of an HL1 logger as kept in the unit database (DeviceType). An AP1 (0) has a humidity
''' and a temperature alarm of its own.
''' </summary>
Public Enum eUnitType
  AP1 = 0
End Enum
End Namespace
