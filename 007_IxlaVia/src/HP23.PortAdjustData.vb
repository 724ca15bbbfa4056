Imports System.ComponentModel

Partial Public Class HP23

    ''' <summary>
    ''' 20 bytes per analog output. Bytes 0–15 are low/high DAC counts for the 0–1 V, 0–5 V,
    ''' 0–10 V and 0–20 mA stages. LoadFactor (signed) is at 16 and LoadADCMax at 18, all 16-bit
    ''' in host byte order.
    ''' </summary>
    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class PortAdjustData

#Region "privat"
        ''' <summary>
        ''' The 20-byte record, allocated in New; every property reads or writes its two bytes in
        ''' place.
        ''' </summary>
        Private Data() As Byte

#End Region

#Region "Public Property"
        Public Property U0_1V_Low() As UInt16
            Get
                ' BitConverter reads in host byte order, so bytes 34 12 give &H1234 on a
                ' little-endian host.
                Return BitConverter.ToUInt16(Data, 0)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                ' GetBytes of a UInt16 yields exactly two bytes, in the same host order the getter
                ' reads, so a value set here reads back unchanged.
                newData = BitConverter.GetBytes(Value)
                Data(0) = newData(0)
                Data(1) = newData(1)

            End Set

        End Property

        Public Property U0_1V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 2)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(2) = newData(0)
                Data(3) = newData(1)

            End Set

        End Property

        Public Property U0_5V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 4)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(4) = newData(0)
                Data(5) = newData(1)

            End Set

        End Property

        Public Property U0_5V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 6)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(6) = newData(0)
                Data(7) = newData(1)

            End Set

        End Property

        Public Property U0_10V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 8)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(8) = newData(0)
                Data(9) = newData(1)

            End Set

        End Property

        Public Property U0_10V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 10)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(10) = newData(0)
                Data(11) = newData(1)

            End Set

        End Property

        Public Property U0_20mA_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 12)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(12) = newData(0)
                Data(13) = newData(1)

            End Set

        End Property

        Public Property U0_20mA_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 14)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(14) = newData(0)
                Data(15) = newData(1)

            End Set

        End Property
        ''' <summary>
        ''' Signed: bytes FF FF read as −1 here, where an unsigned view would give 65535.
        ''' </summary>
        Public Property LoadFactor() As Short
            Get
                Return BitConverter.ToInt16(Data, 16)

            End Get
            Set(ByVal Value As Short)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(16) = newData(0)
                Data(17) = newData(1)

            End Set

        End Property
        ''' <summary>
        ''' Neither read nor set by the calibration methods in HF8PortAdjust; it only travels with
        ''' the record bytes.
        ''' </summary>
        Public Property LoadADCMax() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 18)

            End Get
            Set(ByVal Value As UInt16)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(18) = newData(0)
                Data(19) = newData(1)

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
                ' A source shorter than StartIndex + 20 throws IndexOutOfRangeException after the
                ' earlier bytes are copied, leaving the record partly updated.
                Data(i) = DeviceData(StartIndex + i)

            Next

        End Sub

        ''' <summary>
        ''' Writes the 20 bytes back at StartIndex; the target must hold at least StartIndex +
        ''' 20 bytes.
        ''' </summary>
        Public Sub GetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            For i = 0 To 19
                ' Same bounds rule for the target: if it is too short, it is left partly written.
                DeviceData(StartIndex + i) = Data(i)

            Next

        End Sub
#End Region

        Public Sub New()
            MyBase.New()
            ' Zeroed, so every count and LoadFactor read 0 until SetData.
            ReDim Data(19)
        End Sub
    End Class

End Class
