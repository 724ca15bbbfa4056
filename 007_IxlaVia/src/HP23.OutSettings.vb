' Holds one output's settings as a 6-byte slice of a larger device buffer. Byte 0 holds
' Out1Select, bytes 2–3 Out1Low and bytes 4–5 Out1Hi, both signed 16-bit; byte 1 is carried along
' but not exposed. SetData copies the slice in from a caller's buffer, and GetData writes it back
' at a given offset.
Imports System.ComponentModel
Imports System.Xml.Serialization

Partial Public Class HP23

    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class OutSettings

#Region "Privat"

        Private Data() As Byte

#End Region

#Region "Enums"
        ''' <summary>
        ''' Selects which measured value is used: 0 means unused, then humidity, temperature and
        ''' calculated value for probes 1, 2 and 3 in turn.
        ''' </summary>
        Public Enum eDataSelect As Byte
            Unused = CByte(0)
            Humi1 = CByte(1)
            Temp1 = CByte(2)
            Calc1 = CByte(3)
            Humi2 = CByte(4)
            Temp2 = CByte(5)
            Calc2 = CByte(6)
            Humi3 = CByte(7)
            Temp3 = CByte(8)
            Calc3 = CByte(9)
        End Enum
#End Region

#Region "Public Properties"

        <Category("Output")> _
        Public Property Out1Select() As eDataSelect
            Get
                Return CType(Data(0), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(0) = CByte(Value)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1Low() As Short
            Get
                ' Both directions go through BitConverter, so reading and writing use the same
                ' byte order.
                Return BitConverter.ToInt16(Data, 2)
            End Get
            Set(ByVal Value As Short)

                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(2) = newData(0)
                Data(3) = newData(1)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, 4)
            End Get
            Set(ByVal Value As Short)
                Dim newData() As Byte

                newData = BitConverter.GetBytes(Value)
                Data(4) = newData(0)
                Data(5) = newData(1)
            End Set
        End Property


#End Region

#Region "Public Methodes"

        Public Sub SetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            ' The caller's array must hold at least StartIndex + 6 bytes. There is no handler
            ' here, so an index exception reaches the caller, and the same holds for GetData.
            For i = 0 To 5
                Data(i) = DeviceData(StartIndex + i)

            Next

        End Sub

        Public Sub GetData(ByRef DeviceData As Byte(), ByVal StartIndex As Integer)
            Dim i As Integer

            For i = 0 To 5
                DeviceData(StartIndex + i) = Data(i)

            Next

        End Sub
#End Region

        Public Sub New()
            MyBase.New()
            ' Six bytes, indexes 0 to 5.
            ReDim Data(5)

        End Sub
    End Class

End Class
