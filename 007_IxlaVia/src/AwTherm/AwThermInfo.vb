Namespace AwTherm
  Public Class AwThermInfo
    Implements IReadProperty
    'COM=USB 115200,N,8,1
    'COM4 then you enter "}",AwSET;8"
    'AwINFO;115;OK;L;118;F;[CR]
    '1   AwInfo    text token for check the content

    'Setpoint 225 225.3
    '6   115 degrees C value scaled Integer, IRT alpha
    'Temp control
    '7   OK text token: fix value    "Temp control" button enabled  H 72 / L 76
    'Trend indicator
    '8   L 76 text token: "Trend indicator" button enabled    H 72 / L 76
    'Button Volume
    '9   G text token: "Bleep" button enabled display (Guru, different monitor) GURU: Bleep OFF=;L / Bleep ON=;G/ LUNA: oFF=;OFF OO=;oO 1=;01(bar 1) …. 6=;06(bar 6) HECLA Vol OFF=vol0;L/ Vol ON=vol0;H
    'Screen Contrast
    '10  40 degrees C value scaled Integer, [%] GURU: Screen contrast  LUNA contrast 40% (90-40= 50)  HECLA Cont 40% 
    'Pad sensitivity
    '11  50 degrees C value scaled Integer, [%] 40% =;04 / 41% =;041 / …..sensitivity: 20%...100%: first digit from 2 to 10; Luna 0=;00 ………..9=;09...  10=;10(bar 1)   11=;11(bar2)   12=;12(bar 3)   13=;13(bar 4) 14=;14(bar 5) HECLA disabled (blank)
    '12  28/06/12  date    DMY - local day/month/year
    '13  10.20.48  time    hh.mm.ss - local hour/minutes/seconds  (shortcut GURU model: dddd cccc 20 14 30 20 12 15)
    'Display Time
    '14;G  time displayed on screen  H   L
    '15  0000000517  unit serial number  (if prefilled)
    '16;V31    text token: program version number
#Region "Settings"
    Public Enum eTempUnit As Integer
      Fahrenheit = 0
      Celcius
    End Enum
    Public Property TempUnit As eTempUnit
    Public Property TempSetpoint As Single
    Public Property TempControl As Boolean
    Public Property TrendIndicator As Boolean
    Public Property ButtonVolume As Integer
    Public Property ScreenContrast As Integer
    Public Property PadSensivity As Integer
    Public Property DeviceDateTime As Date
    Public Property DisplayTime As Boolean
#End Region
#Region "Information"
    Public Property UnitNr As String
    Public Property FirmwareVersion As String
#End Region

#Region "IReadClass"
    Public ReadOnly Property ReadCommand As String
      Get
        Return "01"
      End Get
    End Property

    ''' <summary>
    ''' At least 12 fields are expected in this order: unit, setpoint, control, trend, volume,
    ''' contrast, sensitivity, time, date, display time, serial, version. Fewer fields end in
    ''' ExceptionHandling, with earlier properties already updated.
    ''' </summary>
    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
      Try
        Dim sFormatTime As String = "HH:mm:ss"
        Dim sFormatDate As String = "dd/MM/yy"
        Dim sData() As String = DataString.Split(";")
        ' Only an exact "C" is Celsius. Anything else, including "c", is Fahrenheit.
        TempUnit = IIf(sData(0).Equals("C"), eTempUnit.Celcius, eTempUnit.Fahrenheit)
        ' Val reads only a leading number and gives 0 for text that starts with a letter, so such
        ' a flag field reads as off.
        TempSetpoint = Val(sData(1))
        TempControl = Not Val(sData(2)) = 0
        TrendIndicator = Not Val(sData(3)) = 0
        ButtonVolume = Val(sData(4))
        ScreenContrast = Val(sData(5))
        PadSensivity = Val(sData(6))
        ' Both fields are parsed with the invariant culture, so ":" and "/" must appear literally.
        Dim dtTime As Date = Date.ParseExact(sData(7), sFormatTime, System.Globalization.CultureInfo.InvariantCulture)
        Dim dtDate As Date = Date.ParseExact(sData(8), sFormatDate, System.Globalization.CultureInfo.InvariantCulture)
        ' The parsed date has midnight as its time, so adding the time of day gives, for example,
        ' 28/06/12 plus 10:20:48 as 28 Jun 2012 10:20:48.
        DeviceDateTime = dtDate.Add(dtTime.TimeOfDay)
        DisplayTime = Not Val(sData(9)) = 0
        ' Padded to ten digits, so 517 gives "0000000517".
        UnitNr = String.Format("{0:0000000000}", Val(sData(10)))
        ' Only a leading number is kept, so "31" gives "V31".
        FirmwareVersion = String.Format("V{0}", Val(sData(11)))
      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
      End Try
    End Sub

#End Region

  End Class
End Namespace
