' Plain stand-in for a measuring instrument: a digital interface for two HygroClip probes (kind
' "digi": unit ID "D") as IxlaVia's HygroClipDI and 005's Cmd and frmDigiInterface talk to it on
' the binary protocol of BinaryInstrument. Written from those callers only: the unit keeps the
' 240-byte property block (interval, baud rate, units, two probe blocks of 60 bytes, user text,
' HW4 user, ID and date) that command 24 overwrites; command 25 returns it with the status
' (serial, ID, name, version, the two probes, address, lock); the current values follow the
' probes' calculation and alerts.
Public Class DigiInstrument
    Inherits BinaryInstrument

    Private Const CONNECTED As Integer = 2

    Private ReadOnly Props(239) As Byte

    Public Sub New()
        MyBase.New("D"c, 1, "0061234576", "HygroClip DI")
        Props(0) = 10 : Props(1) = 6
        ' units: °C, %rh, hPa, kJ/kg, g/m3, g/kg (offsets of frmDigiInterface's lists)
        Props(2) = 3 : Props(3) = 1 : PutText("rh", Props, 4, 2)
        Props(6) = 5 : Props(7) = 8 : Props(8) = 10 : Props(9) = 12
        For p As Integer = 0 To CONNECTED - 1
            Dim r As Integer = 10 + p * 60
            PutText("Probe " & (p + 1), Props, r + 1, 12)
            PutSingle(0, Props, r + 14) : PutSingle(100, Props, r + 18) : PutSingle(1, Props, r + 22)
            PutSingle(-40, Props, r + 26) : PutSingle(60, Props, r + 30) : PutSingle(1, Props, r + 34)
            PutSingle(-40, Props, r + 38) : PutSingle(60, Props, r + 42) : PutSingle(1, Props, r + 46)
            Props(r + 50) = 1 ' dew point
            PutSingle(1013.25, Props, r + 52)
        Next
        PutText("Stand-in", Props, 130, 30)
    End Sub

    Protected Overrides Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()
        Dim Reply() As Byte = {}
        Select Case Command
            Case 2 : Reply = Measurement(Now)
            Case 24 ' the property block
                If Locked OrElse Data.Length < 240 Then
                    Code = DATA_ERROR
                Else
                    Array.Copy(Data, Props, 240)
                End If
            Case 25 : Reply = Join(Props, Status())
            Case 31 : Code = Adjust(Param, Data, Now, CONNECTED)
            Case Else
                Code = COMMAND_ERROR
        End Select
        Return Reply
    End Function

    ''' <summary>
    ''' The status after the properties (80 bytes from 240): serial, ID, name, version, then per
    ''' probe serial, version, adjustment and type (20 bytes from 278), address and lock.
    ''' </summary>
    Private Function Status() As Byte()
        Dim Data(79) As Byte
        Array.Copy(MFG, Data, 10)
        Data(10) = MFG(10)
        Array.Copy(MFG, 12, Data, 11, 15)
        PutText("V1.2", Data, 26, 6)
        For p As Integer = 0 To CONNECTED - 1
            Dim r As Integer = 38 + p * 20
            PutLong(61234590 + p, Data, r)
            Data(r + 4) = 7 : Data(r + 5) = 1
            PutLong(4711, Data, r + 6)
            PutWord(CInt(New Date(2015, 3, 2).ToOADate), Data, r + 14)
        Next
        Data(78) = m_Address
        If Locked Then Data(79) = 1
        Return Data
    End Function

    ''' <summary>Alert 0, 1 or 2 of a probe: its enable bit and limits in the probe block.</summary>
    Private Function Alert(ByVal Probe As Integer, ByVal Number As Integer, ByVal Value As Double) As Boolean
        Dim r As Integer = 10 + Probe * 60
        If (Props(r + 13) And (1 << Number)) = 0 OrElse Double.IsNaN(Value) Then Return False
        Return Value < BitConverter.ToSingle(Props, r + 14 + Number * 12) OrElse Value > BitConverter.ToSingle(Props, r + 18 + Number * 12)
    End Function

    ''' <summary>The current values (command 2) of the two probes with their calculation.</summary>
    Private Function Measurement(ByVal Now As Date) As Byte()
        Dim Data() As Byte = CurrentValues()
        Dim AnyAlert As Boolean = False
        For p As Integer = 0 To CONNECTED - 1
            Dim r As Integer = 10 + p * 60
            Dim H As Double = Humidity(Now, p), T As Double = Temperature(Now, p)
            Dim CalcName As String = "", CalcUnit As String = ""
            Dim V() As Double = {H, T, Climate.Calculate(Props(r + 50), H, T, "°C", CalcName, CalcUnit)}
            Dim Alerts() As Boolean = {Alert(p, 0, V(0)), Alert(p, 1, V(1)), Alert(p, 2, V(2))}
            AnyAlert = AnyAlert OrElse Alerts.Contains(True)
            PutProbe(Data, p, HYGROCLIP2, Props(r + 50), V, Alerts, False, CalcName, CalcUnit, Latin1.GetString(Props, r + 1, 12), (61234590 + p).ToString)
        Next
        Data(490) = CByte(If(AnyAlert, 1, 0))
        Return Data
    End Function

End Class
