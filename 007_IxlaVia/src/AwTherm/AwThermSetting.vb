' Defines the write payloads for the device's settings, each class giving one two-digit command
' code and a one-element GetData array that AwTherm.Write places after a semicolon in the frame.
' Numeric classes clamp their own property inside GetData before formatting, so the caller's
' object keeps the clamped value afterwards. AwThermPowerOff returns an empty payload and is sent
' as the command code alone. Multiple values in one payload are joined with semicolons.
Namespace AwTherm
  Public Class AwThermSetpoint
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property TempUnit As AwThermInfo.eTempUnit
    Public Property TempSetpoint As Single

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"02"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      ' The unit letter comes first and the setpoint second. Celcius with 37.5 gives "C;037.5",
      ' sent as "{Aw02;C;037.5}".
      data.Add(IIf(TempUnit = AwThermInfo.eTempUnit.Celcius, "C", "F"))
      ' The invariant culture keeps a period as the decimal separator whatever the machine's
      ' locale.
      data.Add(TempSetpoint.ToString("000.0", System.Globalization.CultureInfo.InvariantCulture))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermTempControl
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property TempControl As Boolean
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"03"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      ' True is sent as "1" and False as "0", the same form used by the other on/off classes.
      data.Add(IIf(TempControl, "1", "0"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermTrendIndicator
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property TrendIndicator As Boolean
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"04"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      data.Add(IIf(TrendIndicator, "1", "0"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermButtonVolumne
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property ButtonVolume As Integer
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"05"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' The value is held to 0 to 3. For example, 7 is stored back as 3 and sent as "3", and -2 is
      ' sent as "0".
      If ButtonVolume > 3 Then ButtonVolume = 3
      If ButtonVolume < 0 Then ButtonVolume = 0

      Dim data As New List(Of String)
      data.Add(ButtonVolume.ToString("0"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermScreenContrast
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property ScreenContrast As Integer
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"06"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' The value is held to 1 to 100 and padded to three digits. For example, 5 is sent as "005",
      ' 0 as "001", and 250 as "100".
      If ScreenContrast > 100 Then ScreenContrast = 100
      If ScreenContrast < 1 Then ScreenContrast = 1
      Dim data As New List(Of String)
      data.Add(ScreenContrast.ToString("000"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermPadSensivity
    Implements IWriteProperty

#Region "Write Key Command"
    Public Property PadSensivity As Integer
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"07"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' The value is held to 0 to 5 and sent as a single digit.
      If PadSensivity > 5 Then PadSensivity = 5
      If PadSensivity < 0 Then PadSensivity = 0
      Dim data As New List(Of String)
      data.Add(PadSensivity.ToString("0"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermTime
    Implements IWriteProperty

#Region "Write Key"
    Public Property DeviceTime As Date

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"08"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      ' The quoted ":" stays a literal colon in every culture. Hours use the
      ' 24-hour clock, for example "14:05:09".
      data.Add(DeviceTime.ToString("HH':'mm':'ss"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermDate
    Implements IWriteProperty


#Region "Write Key"
    Public Property DeviceDate As Date

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"09"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      ' The quoted slashes stay literal in every culture, and the year has two digits. Day 5 of
      ' month 3 is sent as "05/03/" followed by the year's last two digits.
      data.Add(DeviceDate.ToString("dd'/'MM'/'yy"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermDisplayTime
    Implements IWriteProperty

#Region "Write Key"
    Public Property DisplayTime As Boolean

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"10"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      Dim data As New List(Of String)
      ' True is sent as "1" and False as "0".
      data.Add(IIf(DisplayTime, "1", "0"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

  Public Class AwThermPowerOff
    Implements IWriteProperty

#Region "Write Key"
    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"11"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' Because the payload is an empty string, Write adds no semicolon and the frame carries only
      ' "11".
      Return {""}
    End Function
#End Region
  End Class

  Public Class AwThermHW4CycleTime
    Implements IWriteProperty

#Region "Write Key"
    Public Property HWCycleTime As Integer

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
      Get
        Return {"12"}
      End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' The value is held to 5 to 100 and padded to three digits. For example, 3 is sent as "005"
      ' and 250 as "100".
      If HWCycleTime > 100 Then HWCycleTime = 100
      If HWCycleTime < 5 Then HWCycleTime = 5
      Dim data As New List(Of String)
      data.Add(HWCycleTime.ToString("000"))
      'Prepare final strings
      Return {String.Join(";", data.ToArray)}
    End Function
#End Region
  End Class

End Namespace
