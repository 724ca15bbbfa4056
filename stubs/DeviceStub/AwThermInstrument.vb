' Plain stand-in for a measuring instrument: the AwTherm, a water activity instrument whose sample
' chamber it holds at a temperature set-point (kind "awtherm", unit ID "F", type 110). To the
' device search, the monitoring and its probe's dialogs it is a HygroClip-family unit with the
' HygroClip memory, logger and adjustment: its measurement (RDD) carries the water activity (aw) and
' the chamber temperature, as do its log and tests, its manufacturing block the name. Its settings go
' in frames of their own, as IxlaVia's AwTherm classes and 005's frmAwTherm and uCtrlAwAwTherm
' send them: "{Aw" command [";" data] "}" CR, answered "{Aw" command ";" data "}" CR. Command 01
' reads the settings (unit; set-point; temperature control; trend; volume; contrast; pad
' sensitivity; time; date; time shown; serial number; version), 02..10 and 12 write one of them,
' the clock included, and 11 powers the unit off: it answers nothing more until it is started
' again. With the temperature control on, the chamber moves to the set-point in a few minutes,
' otherwise to the room's temperature; the water activity follows the sample and the chamber.
Imports System.Globalization

Public Class AwThermInstrument
    Inherits Instrument

    Private Celsius As Boolean = True
    Private Setpoint As Double = 25.0
    Private Control As Boolean = True
    Private TrendShown As Boolean = True
    Private Volume As Integer = 2
    Private Contrast As Integer = 40
    Private Pad As Integer = 3
    Private TimeShown As Boolean = True
    Private CycleTime As Integer = 10
    Private Off As Boolean
    ' the unit's clock, set by 08 and 09, as an offset to the PC clock
    Private ClockOffset As TimeSpan
    ' the chamber temperature (°C) when the set-point or the control last changed, and when
    Private FromTemp As Double = Climate.Temperature(Date.Now)
    Private Since As Date = Date.Now
    ' the settings frames and the measurement (under the Instrument's own lock) take turns
    Private ReadOnly Gate As New Object

    Public Sub New()
        MyBase.New("awtherm")
    End Sub

    ''' <summary>The set-point in °C, as the chamber is held at it.</summary>
    Private Function Target(ByVal Time As Date) As Double
        If Not Control Then Return Climate.Temperature(Time)
        Return If(Celsius, Setpoint, (Setpoint - 32) / 1.8)
    End Function

    ''' <summary>The chamber temperature in °C: from where it was towards the target, 2 minutes a step of 1/e.</summary>
    Private Function Chamber(ByVal Time As Date) As Double
        Dim Goal As Double = Target(Time)
        Return Goal + (FromTemp - Goal) * Math.Exp(-Math.Max(0, (Time - Since).TotalSeconds) / 120.0)
    End Function

    ''' <summary>A change of the set-point or the control starts from the temperature reached.</summary>
    Private Sub Restart()
        FromTemp = Chamber(Date.Now)
        Since = Date.Now
    End Sub

    ''' <summary>The water activity as humidity (aw 0.753: 75.3), with the adjustment.</summary>
    Protected Overrides Function Humidity(ByVal Time As Date, Optional ByVal Probe As Integer = 0) As Double
        Return 100 * (0.753 + 0.002 * Math.Sin(2 * Math.PI * Climate.Seconds(Time) / 173.0) + 0.0004 * (Chamber(Time) - 25)) + HumiOffset
    End Function

    Protected Overrides Function Temperature(ByVal Time As Date, Optional ByVal Probe As Integer = 0) As Double
        Return Chamber(Time) + TempOffset
    End Function

    ''' <summary>RDD: one probe record of 19 fields, water activity and chamber temperature.</summary>
    Protected Overrides Function Measurement(ByVal Time As Date) As String
        SyncLock Gate
            Dim Before As Date = Time.AddSeconds(-60)
            Dim T As Double = Temperature(Time), T0 As Double = Temperature(Before)
            If Not Celsius Then T = T * 1.8 + 32 : T0 = T0 * 1.8 + 32
            Dim Aw As Double = Humidity(Time) / 100, Aw0 As Double = Humidity(Before) / 100
            Return String.Join(";", {"1", Aw.ToString("0.0000", CultureInfo.InvariantCulture), "aw", "0", Trend(Aw * 100, Aw0 * 100),
                                     Num(T), If(Celsius, "°C", "°F"), "0", Trend(T, T0), "", "-.--", "", "0", "=",
                                     Type.ToString, Version, SerialNumber, "AwTherm", "0"}) & ";"
        End SyncLock
    End Function

    Public Overrides Function Answer(ByVal Frame As String) As String
        If Off Then Return Nothing
        If Not Frame.StartsWith("{Aw") Then Return MyBase.Answer(Frame)
        If Frame.Length < 7 OrElse Not Frame.EndsWith("}" & vbCr) Then Return Nothing
        Dim Body As String = Frame.Substring(3, Frame.Length - 5)
        Dim Command As String = Body.Substring(0, 2)
        Dim Data As String = If(Body.Length > 3 AndAlso Body(2) = ";"c, Body.Substring(3), "")
        Dim f() As String = Fields(Data)
        Dim Reply As String = "OK"
        SyncLock Gate
            Try
                Select Case Command
                    Case "01" : Reply = Settings()
                    Case "02"
                        Restart()
                        Celsius = f(0) = "C"
                        Setpoint = Double.Parse(f(1), CultureInfo.InvariantCulture)
                    Case "03" : Restart() : Control = f(0) = "1"
                    Case "04" : TrendShown = f(0) = "1"
                    Case "05" : Volume = Integer.Parse(f(0))
                    Case "06" : Contrast = Integer.Parse(f(0))
                    Case "07" : Pad = Integer.Parse(f(0))
                    Case "08", "09"
                        ' time "HH:mm:ss" (with the PC's time separator) or date "dd/MM/yy"
                        Dim n() As Integer = Data.Split({":"c, "."c, "/"c}).Select(Function(x) Integer.Parse(x)).ToArray
                        Dim Now As Date = Date.Now + ClockOffset
                        Dim Wanted As Date = If(Command = "08", Now.Date + New TimeSpan(n(0), n(1), n(2)), New Date(2000 + n(2), n(1), n(0)) + Now.TimeOfDay)
                        ClockOffset = Wanted - Date.Now
                    Case "10" : TimeShown = f(0) = "1"
                    Case "11" : Off = True
                    Case "12" : CycleTime = Integer.Parse(f(0))
                    Case Else : Reply = "ERR"
                End Select
            Catch ex As Exception
                Reply = "ERR"
            End Try
        End SyncLock
        Return "{Aw" & Command & ";" & Reply & "}" & vbCr
    End Function

    Private Function Settings() As String
        Dim Now As Date = Date.Now + ClockOffset
        Dim Flag As Func(Of Boolean, String) = Function(b) If(b, "1", "0")
        Return String.Join(";", {If(Celsius, "C", "F"), Setpoint.ToString("000.0", CultureInfo.InvariantCulture), Flag(Control), Flag(TrendShown),
                                 Volume.ToString, Contrast.ToString("000"), Pad.ToString, Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture),
                                 Now.ToString("dd'/'MM'/'yy", CultureInfo.InvariantCulture), Flag(TimeShown), SerialNumber, Version.Substring(1)})
    End Function

End Class
