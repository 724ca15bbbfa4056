Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
Imports System.Xml.Serialization


Partial Public Class HP23

    ''' <summary>
    ''' Local copy of the 225-byte (&amp;HE1) block at &amp;H2400. It holds two formulas of 100
    ''' characters, each with a 4-character unit and a 2-character prefix. A 12-character
    ''' description follows, and the enable byte is at &amp;HE0.
    ''' </summary>
    <Serializable(), _
    TypeConverter(GetType(ExpandableObjectConverter))> _
   Public Class HP23FormulaInterpreter
        Implements IReadProperty
        Implements IWriteProperty

#Region "Private Consts"
        ''' <summary>
        ''' GetData writes it as "2400". In slave mode chunks start at &amp;H2400, &amp;H2434,
        ''' &amp;H2468, &amp;H249C and &amp;H24D0.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H2400
        ''' <summary>
        ''' 225 = &amp;HE0 + 1, so the block ends with the Enable byte.
        ''' </summary>
        Protected Const LENGTH As Integer = &HE1
        ''' <summary>
        ''' Allocated in New; every property reads and writes it in place.
        ''' </summary>
        Protected Data() As Byte
        ''' <summary>
        ''' WriteCommand and GetData both branch on this flag, so it must hold one value across the
        ''' two calls.
        ''' </summary>
        Private m_SlaveMode As Boolean


#End Region

#Region "Enum"

        ''' <summary>
        ''' Each field's length is the gap to the next entry, so moving one offset changes the
        ''' length of the field before it.
        ''' </summary>
        Public Enum eAdr
            Formula1 = &H0I
            ''' <summary>
            ''' Under the gap rule Unit1 covers &amp;H64–&amp;H67 and Prefix1 covers
            ''' &amp;H68–&amp;H69.
            ''' </summary>
            Unit1 = &H64
            Prefix1 = &H68
            Formula2 = &H6A
            ''' <summary>
            ''' Formula2 spans &amp;H6A–&amp;HCD, again 100 bytes, followed by Unit2 (4 bytes) and
            ''' Prefix2 (2 bytes).
            ''' </summary>
            Unit2 = &HCE
            Prefix2 = &HD2
            ''' <summary>
            ''' Description's length is the literal 12 in its property, not a gap. &amp;HD4 + 12 =
            ''' &amp;HE0 keeps it in step with Enable.
            ''' </summary>
            Description = &HD4

            Enable = &HE0
        End Enum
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

        ''' <summary>
        ''' Values are padded with spaces or cut to the field length. Non-ASCII characters
        ''' become '?'.
        ''' </summary>
        <Category("Formula1")> _
        Public Property Formula1() As String
            Get
                ' The length comes from the enum gap, &H64 − 0 = 100 bytes. Trim keeps NUL bytes
                ' from a zeroed block.
                Return (New ASCIIEncoding).GetString(Data, eAdr.Formula1, _
                 eAdr.Unit1 - eAdr.Formula1).Trim
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws at PadRight.
                Value = Value.PadRight(CInt(eAdr.Unit1 - eAdr.Formula1))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Unit1 - eAdr.Formula1), _
                    Data, eAdr.Formula1)
            End Set
        End Property

        <Category("Formula1")> _
        Public Property Unit1() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Unit1, _
                   eAdr.Prefix1 - eAdr.Unit1).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(CInt(eAdr.Prefix1 - eAdr.Unit1))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Prefix1 - eAdr.Unit1), _
                    Data, eAdr.Unit1)
            End Set
        End Property

        <Category("Formula1")> _
        Public Property Prefix1() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Prefix1, _
                  eAdr.Formula2 - eAdr.Prefix1).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(CInt(eAdr.Formula2 - eAdr.Prefix1))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Formula2 - eAdr.Prefix1), _
                    Data, eAdr.Prefix1)
            End Set
        End Property

        <Category("Formula2")> _
        Public Property Formula2() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Formula2, _
                 eAdr.Unit2 - eAdr.Formula2).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(CInt(eAdr.Unit2 - eAdr.Formula2))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Unit2 - eAdr.Formula2), _
                    Data, eAdr.Formula2)
            End Set
        End Property

        <Category("Formula2")> _
         Public Property Unit2() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Unit2, _
                   eAdr.Prefix2 - eAdr.Unit2).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(CInt(eAdr.Prefix2 - eAdr.Unit2))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Prefix2 - eAdr.Unit2), _
                    Data, eAdr.Unit2)
            End Set
        End Property

        <Category("Formula2")> _
        Public Property Prefix2() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Prefix2, _
                  eAdr.Description - eAdr.Prefix2).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(CInt(eAdr.Description - eAdr.Prefix2))
                Call (New ASCIIEncoding).GetBytes(Value, 0, CInt(eAdr.Description - eAdr.Prefix2), _
                    Data, eAdr.Prefix2)
            End Set
        End Property

        Public Property Description() As String
            Get
                Return (New ASCIIEncoding).GetString(Data, eAdr.Description, _
                  12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Call (New ASCIIEncoding).GetBytes(Value, 0, 12, Data, eAdr.Description)
            End Set
        End Property


        ''' <summary>
        ''' Only a stored 1 reads as True.
        ''' </summary>
        Public Property Enable() As Boolean
            Get
                Return IIf(Data(eAdr.Enable) = 1, True, False)
            End Get
            Set(ByVal value As Boolean)
                ' Writes only 0 or 1.
                Data(eAdr.Enable) = CByte(IIf(value, 1, 0))
            End Set
        End Property


        ''' <summary>
        ''' &amp;H2400 with length 225 (&amp;HE1).
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Built from the constants, giving "HRD 240000E1".
                Return "HRD " & Format$(ADDRESS, "X4") & Format$(LENGTH, "X4")
            End Get
        End Property
        ''' <summary>
        ''' Slave mode: Floor(225/52) = 4 gives five HWR chunks (four of 52, one of 17) and two
        ''' TST, matching the seven GetData entries.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Normal mode: one HWR carrying the whole block, then two TST.
                Dim myCommand(2) As String
                If Not SlaveMode Then
                    myCommand(0) = "HWR"
                    myCommand(1) = "TST"
                    myCommand(2) = "TST"
                Else
                    ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 2))
                    Dim i As Integer
                    For i = 0 To CInt(Math.Floor(LENGTH / 52))
                        myCommand(i) = "HWR"
                    Next
                    ' i is 5 after the loop, so the two TST entries go to slots 5 and 6.
                    myCommand(i) = "TST"
                    myCommand(i + 1) = "TST"

                End If
                Return myCommand
            End Get
        End Property
#End Region

#Region "Public Methodes"
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer

            Try
                For i = 0 To LENGTH - 1
                    ' Data is a member, so a string shorter than 450 characters leaves the bytes
                    ' parsed before the Substring exception updated and the rest unchanged. The
                    ' error is reported, not rethrown.
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        ''' <summary>
        ''' The two TST parameters "40;" and "41;" fill the last two entries in either mode.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            Try
                Dim i As Integer
                Dim myCommand(2) As String

                If Not SlaveMode Then
                    ' Normal mode: "2400" followed by 450 hex digits. The array keeps three slots,
                    ' with the last two for the TST parameters.
                    myCommand(0) = Format$(ADDRESS, "X4")
                    For i = 0 To LENGTH - 1
                        myCommand(0) += Format$(Data(i), "X2")
                    Next

                Else
                    ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 2))
                    Dim j As Integer
                    For i = 0 To CInt(Math.Floor(LENGTH / 52))
                        ' Chunk i starts at &H2400 + 52*i; chunk 4, at &H24D0, carries bytes
                        ' 208–224.
                        myCommand(i) = Format$(ADDRESS + i * 52, "X4")
                        For j = 0 To 51
                            If 52 * i + j >= LENGTH Then Exit For

                            myCommand(i) += Format$(Data(52 * i + j), "X2")
                        Next
                    Next

                End If
                myCommand(myCommand.Length - 2) = "40;"
                myCommand(myCommand.Length - 1) = "41;"

                Return myCommand
            Catch ex As Exception
                ' After the report the function ends without a Return and gives Nothing.
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function
#End Region

        ''' <summary>
        ''' Data starts zeroed, so the text fields hold NUL bytes until SetData.
        ''' </summary>
        Public Sub New()
            ReDim Data(LENGTH - 1)
        End Sub
    End Class

End Class
