' Builds the write commands for one language's text table on the device. The two string arrays,
' loaded from text files or set directly, are joined into ASCII text with each entry ending in a
' carriage return. GetData fits that text into a 2048-byte slot chosen by LanguageNumber and
' splits it into hex chunks. WriteCommand returns the matching command names: "HWR" for each chunk
' and "TST" last, so both arrays pair up by index. SlaveMode switches from eight 256-byte chunks
' to 52-byte chunks.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports System.Xml.Serialization


Partial Public Class HP23

    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HP23LanguageData
        Implements IWriteProperty

#Region "Privat"
        ''' <summary>
        ''' Slot n starts at 0x400 + n × 2048, so language 3 starts at 0x1C00.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H400
        Protected Const LENGTH As Integer = 2048
        Private m_SlaveMode As Boolean

        <Category("Info")> Private m_Version As String      'cbVersion
        <Category("Info")> Private m_Device As String        'cbDevice
        <Category("Info")> Private m_Language As String     'cbLanguage
        <Category("Info")> Private m_LanguageNumber As Integer

        <Category("Data")> Private m_Text21() As String
        <Category("Data")> Private m_Text10() As String
#End Region

#Region "Public Properties"
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal Value As Boolean)
                m_SlaveMode = Value

            End Set
        End Property

        Public Property Version() As String
            Get
                Return m_Version
            End Get
            Set(ByVal Value As String)
                m_Version = Value
            End Set
        End Property
        Public Property Device() As String
            Get
                Return m_Device
            End Get
            Set(ByVal Value As String)
                m_Device = Value
            End Set
        End Property
        Public Property Language() As String
            Get
                Return m_Language
            End Get
            Set(ByVal Value As String)
                m_Language = Value
            End Set
        End Property
        Public Property LanguageNumber() As Integer
            Get
                Return m_LanguageNumber
            End Get
            Set(ByVal Value As Integer)
                ' Values above 3 become 3; lower values, including negatives, are kept unchanged.
                m_LanguageNumber = System.Math.Min(Value, 3)
            End Set
        End Property

        Public Property Text_21Chars() As String()
            Get
                Return m_Text21
            End Get
            Set(ByVal value As String())
                m_Text21 = value
            End Set
        End Property
        Public Property Text_10Char() As String()
            Get
                Return m_Text10
            End Get
            Set(ByVal value As String())
                m_Text10 = value
            End Set
        End Property
#End Region

#Region "Public Methodes"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub ReadText10FromFile(ByVal FileName As String)
            Dim data As List(Of String) = New List(Of String)
            ' Each line of the file becomes one array entry, read with the system default code
            ' page.
            Using r As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
                Do While r.Peek >= 0
                    data.Add(r.ReadLine())
                Loop
            End Using
            m_Text10 = data.ToArray()
        End Sub
        Public Sub ReadText21FromFile(ByVal FileName As String)
            Dim data As List(Of String) = New List(Of String)
            Using r As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
                Do While r.Peek >= 0
                    data.Add(r.ReadLine())
                Loop
            End Using
            m_Text21 = data.ToArray()
        End Sub


        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim deviceData(LENGTH - 1) As Byte
            Dim buffer As New StringBuilder
            Dim myCommand(8) As String
            Dim i As Integer
            Dim j As Integer
            Dim ascEncoding As New ASCIIEncoding

            ' m_Text21 must be set, while m_Text10 may be Nothing. Its first entry is padded to 12
            ' characters. Each array ends at its first Nothing entry, and every entry ends with a
            ' carriage return.
            buffer.Append(m_Text21(0).Trim.PadRight(12) & vbCr)
            For i = 1 To m_Text21.Length - 1
                If m_Text21(i) Is Nothing Then Exit For
                buffer.Append(m_Text21(i).Trim() & vbCr)
            Next i

            If m_Text10 IsNot Nothing Then
                For i = 0 To m_Text10.Length - 1
                    If m_Text10(i) Is Nothing Then Exit For
                    buffer.Append(m_Text10(i).Trim() & vbCr)
                Next
            End If
            ' Text beyond 2048 characters is dropped, and unused bytes stay 0. The ASCII encoder
            ' turns characters outside ASCII into '?'.
            ascEncoding.GetBytes(buffer.ToString, 0, System.Math.Min(buffer.Length, LENGTH), deviceData, 0)

            If Not SlaveMode Then
                For i = 0 To myCommand.Length - 2
                    ' Each of the eight chunks is a four-digit address followed by 256 bytes as
                    ' hex. For language 1, chunk 2 starts at 0x400 + 2048 + 512 = 0xE00.
                    myCommand(i) = Format$(ADDRESS + m_LanguageNumber * LENGTH + i * 256, "X4")
                    buffer = New StringBuilder
                    For j = 0 To 255
                        buffer.Append(Format$(deviceData(i * 256 + j), "X2"))
                    Next
                    myCommand(i) += buffer.ToString
                Next
            Else
                ' Slave mode: Floor(2048/52) = 39 gives 40 chunks (39 of 52, one of 20) from
                ' the slot base.
                ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 1))
                For i = 0 To CInt(Math.Floor(LENGTH / 52))
                    myCommand(i) = Format$(ADDRESS + m_LanguageNumber * LENGTH + i * 52, "X4")
                    For j = 0 To 51
                        ' The last chunk stops at the slot end after 20 bytes.
                        If 52 * i + j >= LENGTH Then Exit For

                        myCommand(i) += Format$(deviceData(52 * i + j), "X2")
                    Next
                Next
            End If
            ' The last entry is always "21;", which pairs with the "TST" that WriteCommand puts in
            ' the same position.
            myCommand(myCommand.Length - 1) = "21;"

            Return myCommand
        End Function
#End Region

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim myCommand(8) As String
                Dim i As Integer
                ' Eight "HWR" for the 256-byte chunks, with "TST" at index 8.
                If Not SlaveMode Then
                    For i = 0 To 7
                        myCommand(i) = "HWR"
                    Next
                    myCommand(8) = "TST"
                Else
                    ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 1))
                    For i = 0 To CInt(Math.Floor(LENGTH / 52))
                        myCommand(i) = "HWR"
                    Next
                    ' After the loop, i is one past the last chunk (40), which is the final entry
                    ' of the array.
                    myCommand(i) = "TST"
                End If
                Return myCommand
            End Get
        End Property


    End Class

End Class
