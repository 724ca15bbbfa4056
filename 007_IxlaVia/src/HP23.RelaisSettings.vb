Imports System.ComponentModel
Imports System.Xml.Serialization

Partial Public Class HP23

    ''' <summary>
    ''' 20 bytes per relay. Byte 0 holds the alarm bits of group 1 and byte 1 those of group 2;
    ''' byte 3 holds the switch-off bits. Bytes 6–13 are 16-bit times, and byte 14 holds the
    ''' weekday bits and the window enable. Bytes 2, 4–5 and 15–19 are written back as read.
    ''' </summary>
    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class RelaisSettings

#Region "Privat"

        ''' <summary>
        ''' The 20-byte record, allocated in New; every property reads or writes it in place.
        ''' </summary>
        Private Data() As Byte

#End Region

#Region "Public Properties"

        <Category("Relais")>
        Public Property OnHumiAlarm1() As Boolean
            Get
                OnHumiAlarm1 = False
                ' Only bits 0–2 of bytes 0 and 1 have properties. Each setter changes one bit, and
                ' the other bits keep their read values.
                If Data(0) And &H1 Then OnHumiAlarm1 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or &H1)
                Else
                    Data(0) = CByte(Data(0) And &HFE)
                End If
            End Set
        End Property

        <Category("Relais")>
        Public Property OnTempAlarm1() As Boolean
            Get
                OnTempAlarm1 = False
                If Data(0) And &H2 Then OnTempAlarm1 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or &H2)
                Else
                    Data(0) = CByte(Data(0) And &HFD)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property OnCalcAlarm1() As Boolean
            Get
                OnCalcAlarm1 = False
                If Data(0) And &H4 Then OnCalcAlarm1 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(0) = CByte(Data(0) Or &H4)
                Else
                    Data(0) = CByte(Data(0) And &HFB)
                End If
            End Set
        End Property

        <Category("Relais")>
        Public Property OnHumiAlarm2() As Boolean
            Get
                OnHumiAlarm2 = False
                If Data(1) And &H1 Then OnHumiAlarm2 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or &H1)
                Else
                    Data(1) = CByte(Data(1) And &HFE)
                End If
            End Set
        End Property

        <Category("Relais")>
        Public Property OnTempAlarm2() As Boolean
            Get
                OnTempAlarm2 = False
                If Data(1) And &H2 Then OnTempAlarm2 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or &H2)
                Else
                    Data(1) = CByte(Data(1) And &HFD)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property OnCalcAlarm2() As Boolean
            Get
                OnCalcAlarm2 = False
                If Data(1) And &H4 Then OnCalcAlarm2 = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(1) = CByte(Data(1) Or &H4)
                Else
                    Data(1) = CByte(Data(1) And &HFB)
                End If
            End Set
        End Property

        <Category("Relais")>
        Public Property OffAfterTimeout() As Boolean
            Get
                OffAfterTimeout = False
                ' Bits 0 and 1 of byte 3; the other bits keep their read values.
                If Data(3) And &H1 Then OffAfterTimeout = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or &H1)
                Else
                    Data(3) = CByte(Data(3) And &HFE)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property OffWhenAlarmEnds() As Boolean
            Get
                OffWhenAlarmEnds = False
                If Data(3) And &H2 Then OffWhenAlarmEnds = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(3) = CByte(Data(3) Or &H2)
                Else
                    Data(3) = CByte(Data(3) And &HFD)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unsigned seconds. OnDelayAsDate reads the same word as signed, so values above 32767
        ''' show up as a time before 1/1/2000.
        ''' </summary>
        <Category("Relais")>
        Public Property OnDelay() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 6)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                ' Example: 90 s stores 5A 00 on a little-endian host.
                newData = BitConverter.GetBytes(Value)
                Data(6) = newData(0)
                Data(7) = newData(1)

            End Set
        End Property

        ''' <summary>
        ''' The setter uses only TimeOfDay; times after 09:06:07 (32767 s) make CShort throw.
        ''' </summary>
        <Category("Relais"), XmlIgnore()>
        Public Property OnDelayAsDate() As Date
            Get
                Return #1/1/2000#.AddSeconds(BitConverter.ToInt16(Data, 6))

            End Get
            Set(ByVal Value As Date)
                Dim newData() As Byte

                ' CShort rounds the seconds, so 00:01:30.6 stores 91.
                newData = BitConverter.GetBytes(CShort(Value.TimeOfDay.TotalSeconds))
                Data(6) = newData(0)
                Data(7) = newData(1)
            End Set
        End Property

        ''' <summary>
        ''' Unsigned seconds in bytes 8–9. TimeoutAsDate has the same signed view and the same
        ''' 09:06:07 limit.
        ''' </summary>
        <Category("Relais")>
        Public Property Timeout() As UInt16
            Get
                ' Bytes 8–9, encoded the same way as OnDelay.
                Return BitConverter.ToUInt16(Data, 8)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(8) = newData(0)
                Data(9) = newData(1)

            End Set
        End Property

        <Category("Relais"), XmlIgnore()>
        Public Property TimeoutAsDate() As Date
            Get
                Return #1/1/2000#.AddSeconds(BitConverter.ToInt16(Data, 8))

            End Get
            Set(ByVal Value As Date)
                Dim newData() As Byte

                ' Same rounding and the same limit as OnDelayAsDate.
                newData = BitConverter.GetBytes(CShort(Value.TimeOfDay.TotalSeconds))
                Data(8) = newData(0)
                Data(9) = newData(1)
            End Set
        End Property

        ''' <summary>
        ''' Minutes since midnight, 0–1439; 07:30 is stored as 450. The date part is ignored on
        ''' write and read back as 1/1/2000.
        ''' </summary>
        <Category("Relais")>
        Public Property TimeWindowBegin() As Date
            Get
                ' Read as signed minutes; 1439 gives 1/1/2000 23:59.
                Return #1/1/2000#.AddMinutes(BitConverter.ToInt16(Data, 10))
            End Get
            Set(ByVal Value As Date)
                Dim newData() As Byte
                ' TotalMinutes keeps the seconds as a fraction and CShort rounds it, so 07:30:40
                ' stores 451.
                newData = BitConverter.GetBytes(CShort(Value.TimeOfDay.TotalMinutes))
                Data(10) = newData(0)
                Data(11) = newData(1)
            End Set
        End Property

        <Category("Relais")>
        Public Property TimeWindowEnd() As Date
            Get
                ' Same encoding at bytes 12–13. Nothing here checks that the end lies after the
                ' begin.
                Return #1/1/2000#.AddMinutes(BitConverter.ToInt16(Data, 12))
            End Get
            Set(ByVal Value As Date)
                Dim newData() As Byte
                newData = BitConverter.GetBytes(CShort(Value.TimeOfDay.TotalMinutes))
                Data(12) = newData(0)
                Data(13) = newData(1)
            End Set
        End Property

        ''' <summary>
        ''' Bits 0–6 of byte 14 are Monday to Sunday; bit 7 is EnableTimeWindow.
        ''' </summary>
        <Category("Relais")>
        Public Property Monday() As Boolean
            Get
                Monday = False
                ' Byte And Integer gives an Integer, and any nonzero result counts as True.
                If Data(14) And &H1 Then Monday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H1)
                Else
                    Data(14) = CByte(Data(14) And &HFE)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Tuesday() As Boolean
            Get
                Tuesday = False
                If Data(14) And &H2 Then Tuesday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H2)
                Else
                    Data(14) = CByte(Data(14) And &HFD)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Wednesday() As Boolean
            Get
                Wednesday = False
                If Data(14) And &H4 Then Wednesday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H4)
                Else
                    Data(14) = CByte(Data(14) And &HFB)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Thursday() As Boolean
            Get
                Thursday = False
                If Data(14) And &H8 Then Thursday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H8)
                Else
                    Data(14) = CByte(Data(14) And &HF7)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Friday() As Boolean
            Get
                Friday = False
                If Data(14) And &H10 Then Friday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H10)
                Else
                    Data(14) = CByte(Data(14) And &HEF)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Saturday() As Boolean
            Get
                Saturday = False
                If Data(14) And &H20 Then Saturday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H20)
                Else
                    Data(14) = CByte(Data(14) And &HDF)
                End If
            End Set
        End Property
        <Category("Relais")>
        Public Property Sunday() As Boolean
            Get
                Sunday = False
                If Data(14) And &H40 Then Sunday = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H40)
                Else
                    Data(14) = CByte(Data(14) And &HBF)
                End If
            End Set
        End Property

        <Category("Relais")>
        Public Property EnableTimeWindow() As Boolean
            Get
                EnableTimeWindow = False
                If Data(14) And &H80 Then EnableTimeWindow = True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Data(14) = CByte(Data(14) Or &H80)
                Else
                    ' &H7F clears only bit 7, so the day bits stay as they are.
                    Data(14) = CByte(Data(14) And &H7F)
                End If
            End Set
        End Property

#End Region

#Region "Public Methodes"

        ''' <summary>
        ''' Copies 20 bytes from StartIndex; the source must hold at least StartIndex + 20
        ''' bytes.
        ''' </summary>
        Public Sub SetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            For i = 0 To 19
                ' A source shorter than StartIndex + 20 throws after the earlier bytes are copied.
                ' HP23Properties passes offsets &H100 to &H13C, all inside its 384 bytes.
                Data(i) = DeviceData(StartIndex + i)

            Next

        End Sub

        Public Sub GetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            For i = 0 To 19
                ' Writes all 20 bytes back, including the bytes with no property, so they survive
                ' a read-modify-write.
                DeviceData(StartIndex + i) = Data(i)

            Next

        End Sub

#End Region

        Public Sub New()
            MyBase.New()
            ' Zeroed: every flag is False and every time is 0 until SetData.
            ReDim Data(19)
        End Sub
    End Class

End Class
