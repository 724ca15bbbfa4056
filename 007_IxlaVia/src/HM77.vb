Imports IxlaVia.Communication

''' <summary>
''' HM77 extends DeviceBase with one object per region of device memory, plus helpers for status,
''' temperature acquisition, tests and the clock. Each block class keeps its own byte image. SetData
''' fills that image from a read reply, and GetData turns it back into address-prefixed frames, with
''' WriteCommand giving one command per frame. The constants place manufacturing data at 0 to 75,
''' properties at 76 to 276, coefficients at 298 to 357, calibration at 358 to 407, FDA data at 434
''' to 475 and temperature acquisition at 488 to 508.
''' </summary>
Public Class HM77

    Inherits DeviceBase


#Region "   Constructors"

    ''' <summary>
    ''' The parameterless constructor passes a blank character to the same one-character base
    ''' constructor that New(DeviceID) uses. Like the other two constructors, it calls
    ''' InitProperties only after the base constructor returns, so the block objects exist before
    ''' any caller can reach the properties.
    ''' </summary>
    Sub New()

        MyBase.New(" "c)
        Me.InitProperties()

    End Sub

    ''' <summary>
    ''' All five connection arguments go to the base constructor unchanged. This class adds nothing
    ''' to them and only sets up its block objects afterwards.
    ''' </summary>
    Sub New(ByVal Port As ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)

        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave)
        Me.InitProperties()

    End Sub

    ''' <summary>
    ''' This overload is for callers that know only the identifier character, which the base
    ''' receives as given.
    ''' </summary>
    Sub New(ByVal DeviceID As Char)

        MyBase.New(DeviceID)
        Me.InitProperties()

    End Sub

    ''' <summary>
    ''' InitProperties gives each instance its own new block objects, so two HM77 instances never
    ''' share a byte buffer. Calling it again on a live instance would drop any data already read
    ''' into the old objects. In the shown code only the constructors call it.
    ''' </summary>
    Private Sub InitProperties()

        ' The baud rate is passed on as the text "19200".
        Me.DeviceBaudrate = CStr(19200)

        ' TempAcquire is not created here and stays Nothing until a caller assigns it.
        Me.m_Properties = New HM77Properties
        ' The HM77MFG constructor writes a placeholder serial number and a blank name into its
        ' buffer, so a new device shows those values rather than zero bytes.
        Me.m_MFG = New HM77MFG
        Me.m_CalibrationData = New DeviceCalibrationData
        ' The HM77Coefficients constructor never touches bytes 0 to 7. Both adjust values
        ' therefore keep the zero bytes of a new array, which BitConverter also reads as 0.0F.
        Me.m_Coefficients = New HM77Coefficients
        Me.m_FDAInfo = New HM77FDAInfo
        ' HM77StatusInfo starts with eight empty text fields, so its properties can be read before
        ' the first status reply arrives.
        Me.m_StatusInfo = New HM77StatusInfo
        ' DeviceTest starts with test number 0, which is eTest.ReadAD7709, and with Parameter and
        ' Result left as Nothing.
        Me.m_TestData = New DeviceTest

    End Sub

#End Region

#Region "   Members"

    ''' <summary>
    ''' Each field backs one public property below. The setters store the reference they are given,
    ''' so after an assignment the caller and this device work on the same block object and the same
    ''' byte buffer.
    ''' </summary>
    Private m_Properties As HM77Properties
    Private m_MFG As HM77MFG
    Private m_CalibrationData As DeviceCalibrationData
    Private m_Coefficients As HM77Coefficients
    Private m_FDAInfo As HM77FDAInfo
    Private m_TempAcquire As HM77TempAquire
    Private m_StatusInfo As HM77StatusInfo
    Private m_TestData As DeviceTest

#End Region

#Region "   Device Data"


    ''' <summary>
    ''' Browsable(False) keeps each block object out of property-browser views of the device itself.
    ''' Callers reach the blocks through these properties and edit the block objects directly.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property Properties() As HM77Properties
        Get
            Return Me.m_Properties
        End Get
        Set(ByVal Value As HM77Properties)
            Me.m_Properties = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MFG() As HM77MFG
        Get
            Return Me.m_MFG
        End Get
        Set(ByVal Value As HM77MFG)
            Me.m_MFG = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property CalibrationData() As DeviceCalibrationData
        Get
            Return Me.m_CalibrationData
        End Get
        Set(ByVal Value As DeviceCalibrationData)
            Me.m_CalibrationData = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Coefficients() As HM77Coefficients
        Get
            Return Me.m_Coefficients
        End Get
        Set(ByVal Value As HM77Coefficients)
            Me.m_Coefficients = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property FDAInfo() As HM77FDAInfo
        Get
            Return Me.m_FDAInfo
        End Get
        Set(ByVal Value As HM77FDAInfo)
            Me.m_FDAInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Code that builds read or write commands from this block has to test the result for Nothing
    ''' first, because no constructor here assigns it.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property TempAcquire() As HM77TempAquire
        Get
            Return Me.m_TempAcquire
        End Get
        Set(ByVal Value As HM77TempAquire)
            Me.m_TempAcquire = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property StatusInfo() As HM77StatusInfo
        Get
            Return Me.m_StatusInfo
        End Get
        Set(ByVal Value As HM77StatusInfo)
            Me.m_StatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Replacing TestData replaces the test number, parameter and result together, since all three
    ''' live in the one DeviceTest object.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property TestData() As DeviceTest
        Get
            Return Me.m_TestData
        End Get
        Set(ByVal Value As DeviceTest)
            Me.m_TestData = Value
        End Set
    End Property

#End Region


#Region "   Support Classes"

    ''' <summary>
    ''' HM77Coefficients mirrors 60 bytes of device memory in Data. The typed properties read and
    ''' write slices of that buffer directly. A value set here reaches the device only when GetData
    ''' later turns the buffer into frames, and a value read here reflects the last SetData or
    ''' setter call.
    ''' </summary>
    Public Class HM77Coefficients
        Implements IReadProperty, IWriteProperty

#Region "   Members"

        ''' <summary>
        ''' The block spans 298 to 357. It ends where the calibration block at 358 begins, so
        ''' growing it would overlap that block.
        ''' </summary>
        Protected Const ADDRESS As Integer = 298
        ''' <summary>
        ''' Layout: 0-3 TempFactoryAdjust, 4-7 TempUserAdjust, 8-19 three PT100 floats, 20-59 ten
        ''' Calculation floats. That is 15 Singles of 4 bytes each, 60 bytes in all.
        ''' </summary>
        Protected Const READLENGTH As Integer = (5 * 3 * 4)          ' i am shure...
        ''' <summary>
        ''' READLENGTH and WRITELENGTH must agree. The buffer is sized from WRITELENGTH, SetData
        ''' compares the reply's part count with WRITELENGTH, and ReadCommand asks for READLENGTH
        ''' bytes.
        ''' </summary>
        Protected Const WRITELENGTH As Integer = (5 * 3 * 4)

        ''' <summary>
        ''' With WRITELENGTH at 60 the array bounds are 0 to 59. A Visual Basic array declaration
        ''' gives the upper index, which is why one is subtracted.
        ''' </summary>
        Protected Data(WRITELENGTH - 1) As Byte

#End Region

#Region "   Properties"

        ''' <summary>
        ''' BitConverter uses the running machine's byte order for both ToSingle and GetBytes, so
        ''' getter and setter always agree with each other on bytes 0 to 3.
        ''' </summary>
        Public Property TempFactoryAdjust() As Single
            Get
                Return BitConverter.ToSingle(Data, 0)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 0, 4)
            End Set
        End Property

        ''' <summary>
        ''' Bytes 4 to 7 hold this Single. SetToDefault writes 0 here.
        ''' </summary>
        Public Property TempUserAdjust() As Single
            Get
                Return BitConverter.ToSingle(Data, 4)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property

        Public Property PT100() As Single()
            Get
                Dim Index As Integer

                ' The getter builds a new array on every call. Changing an element of the returned
                ' array does not change Data, so callers must assign the whole array back through
                ' the setter.
                Dim Ret(2) As Single
                For Index = 0 To 2
                    ' The three coefficients sit at byte offsets 8, 12 and 16.
                    Ret(Index) = BitConverter.ToSingle(Data, 8 + Index * 4)
                Next
                Return Ret
            End Get
            Set(ByVal Value As Single())

                Dim Index As Integer
                ' The setter reads Value(0) to Value(2) without checking the length, so a shorter
                ' array throws.
                For Index = 0 To 2
                    ' Each Single becomes four bytes copied one by one into its slot. For index 2
                    ' that is bytes 16 to 19, which end just before the Calculation values at 20.
                    Dim ByteArray As Byte()
                    ByteArray = BitConverter.GetBytes(Value(Index))
                    Data(8 + Index * 4) = ByteArray(0)
                    Data(9 + Index * 4) = ByteArray(1)
                    Data(10 + Index * 4) = ByteArray(2)
                    Data(11 + Index * 4) = ByteArray(3)
                Next

            End Set
        End Property
        ' 5*2 Values
        Public Property Calculation() As Single()
            Get
                Dim Index As Integer

                ' As with PT100, a fresh array is returned, so edits to it are lost unless the
                ' array is assigned back to Calculation.
                Dim Ret(9) As Single
                For Index = 0 To 9
                    ' The ten values sit at offsets 20, 24, ... 56. The last one ends at byte 59,
                    ' the end of Data.
                    Ret(Index) = BitConverter.ToSingle(Data, 20 + Index * 4)
                Next
                Return Ret
            End Get
            Set(ByVal Value As Single())

                Dim Index As Integer
                ' The setter reads Value(0) to Value(9) without checking the length, so a shorter
                ' array throws.
                For Index = 0 To 9
                    Dim ByteArray As Byte()
                    ByteArray = BitConverter.GetBytes(Value(Index))
                    Data(20 + Index * 4) = ByteArray(0)
                    Data(21 + Index * 4) = ByteArray(1)
                    Data(22 + Index * 4) = ByteArray(2)
                    Data(23 + Index * 4) = ByteArray(3)
                Next

            End Set
        End Property

#End Region

#Region "   IReadProperty Members"

        ''' <summary>
        ''' With ADDRESS 298 and READLENGTH 60 this yields "ERD 0;298;060;". The "000" format pads
        ''' to three digits, so the text stays fixed-width only while both numbers are below 1000.
        ''' </summary>
        ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & _
                                    Format(READLENGTH, "000") & ";"
            End Get
        End Property

#End Region

#Region "   IWriteProperty Members"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Floor(60 / 26) = 2 makes three EWR entries, one for each frame from GetData. If
                ' WRITELENGTH became a multiple of 26, the last frame would carry only its
                ' address.
                Dim C(CInt(Math.Floor(WRITELENGTH / 26))) As String
                Dim Index As Integer

                ' Every slot gets the same command text, so only the count matters. That count
                ' comes from the same Floor expression that sizes the result of GetData.
                For Index = 0 To C.Length - 1
                    C(Index) = "EWR"
                Next
                Return C
            End Get
        End Property

        ''' <summary>
        ''' DataString is the reply as decimal byte values separated by semicolons, and each one is
        ''' converted with Val. Val reads the leading number of a part and yields 0 for text that
        ''' starts without one, so such parts become zero bytes rather than errors. A part such as
        ''' "12.6" is rounded to 13 when it is stored in the Byte.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim ProtokollParts As String() = DataString.Split(";"c)
                ' A 60-value reply splits into 61 parts because of the trailing ";". Any other
                ' count is ignored without notice.
                If (ProtokollParts.Length = (WRITELENGTH + 1)) Then
                    Dim Index As Integer

                    ' Index runs to Length - 2 so the empty part after the final semicolon is
                    ' skipped. For a 61-part reply that is indexes 0 to 59, exactly the buffer.
                    For Index = 0 To ProtokollParts.Length - 2
                        ' A part above 255 throws on the Byte assignment, and the handler catches
                        ' it, so the bytes before it stay updated.
                        Data(Index) = Val(ProtokollParts(Index))
                    Next
                End If
            Catch ex As Exception
                ' The exception goes to Communication.ExceptionHandling with its message and stack
                ' trace and is not rethrown. SetData therefore returns normally, and the caller
                ' cannot tell a partial update from a full one.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' GetData turns the 60-byte buffer into frames. Each frame holds "0;", the four-digit
        ''' device address of its first byte and a semicolon, followed by up to 26 three-digit byte
        ''' values. The frame count equals the WriteCommand count, so the two arrays pair up slot by
        ''' slot.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Ret(CInt(Math.Floor(WRITELENGTH / 26))) As String

            Try
                Dim Index1 As Integer
                Dim Index2 As Integer

                ' For frame 1 the address is 298 + 26 = 324, and the frame carries Data(26) to
                ' Data(51).
                For Index1 = 0 To Ret.Length - 1
                    ' The frames go to 298, 324 and 350 and carry 26, 26 and 8 bytes. An example
                    ' frame is "0;0298;000;...;". The address here has four digits, while
                    ' ReadCommand uses three.
                    Ret(Index1) = "0;" & Format(ADDRESS + Index1 * 26, "0000") & ";"
                    For Index2 = 0 To 25
                        If ((26 * Index1 + Index2) >= WRITELENGTH) Then Exit For
                        ' Format with "000" writes each byte as exactly three digits. For example,
                        ' 7 becomes "007" and 255 becomes "255".
                        Ret(Index1) &= Format(Data(26 * Index1 + Index2), "000") & ";"
                    Next
                Next
                Return Ret
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' On failure the partly built array is returned. Slots not yet filled stay
                ' Nothing, and the error goes only to the exception handler.
                Return Ret
            End Try

        End Function

#End Region

        Sub New()
            ' Assigning zeroed arrays goes through the setters, which fill bytes 8 to 59 with the
            ' bit pattern of 0.0F.
            Me.PT100 = New Single(2) {}
            Me.Calculation = New Single(9) {}
        End Sub

        ''' <summary>
        ''' SetToDefault changes only the buffer. The device keeps its old coefficients until frames
        ''' from GetData are written to it.
        ''' </summary>
        Public Sub SetToDefault()

            ' These are A, B and C of the Callendar–Van Dusen equation for a platinum resistor.
            ' TempFactoryAdjust and Calculation are left as they are.
            Dim NewPT100(2) As Single

            ' The literals are stored as Single values, so reading PT100 back may show slightly
            ' different trailing decimal digits.
            NewPT100(0) = 0.0039083
            NewPT100(1) = -0.000000577500000000000
            NewPT100(2) = -0.00000000000418300000000000


            ' Assigning the array runs the PT100 setter, which overwrites bytes 8 to 19 and leaves
            ' the Calculation values at 20 to 59 as they were.
            Me.PT100 = NewPT100
            ' Zero is stored as the bytes of 0.0F at offsets 4 to 7.
            Me.TempUserAdjust = 0

        End Sub

    End Class

    ''' <summary>
    ''' XmlType gives this class its own XML type name, so XML serialization does not see two types
    ''' both named DeviceCalibrationData: this one and the base class it extends.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="HM77DeviceCalibrationData")> _
    Public Class DeviceCalibrationData
        Inherits HF5.DeviceCalibrationData

        ''' <summary>
        ''' As a Private Const, this address is used only by the members written in this class.
        ''' </summary>
        Private Const ADDRESS As Integer = 358

        ''' <summary>
        ''' The length 50 is a literal here rather than a constant. Changing the block size means
        ''' editing this property and both loops in GetData together.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public Overrides ReadOnly Property ReadCommand() As String
            Get
                ' The read command fetches 50 bytes from 358 ("ERD 0;358;050;"). GetData writes
                ' back the same 50 bytes.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & _
                                    Format(50, "000") & ";"
            End Get
        End Property

        ''' <summary>
        ''' GetData sends the calibration bytes as two frames of 27 and 23 values, then a closing
        ''' frame. It has no Try block, so an exception from Data or Format reaches the caller,
        ''' unlike the other GetData methods here.
        ''' </summary>
        Public Overrides Function GetData() As String()

            Dim Ret(2) As String

            ' The address here is written with three digits, giving "0;358;", while the loop-built
            ' frames elsewhere in this file use four digits.
            Ret(0) = "0;" & Format(ADDRESS, "000") & ";"
            Dim Index As Integer

            For Index = 0 To 26
                Ret(0) &= Format(Data(Index), "000") & ";"
            Next

            ' This address must stay ADDRESS + 27 (358 + 27 = 385), because the first frame
            ' carries bytes 0 to 26.
            Ret(1) = "0;" & Format(385, "000") & ";"
            ' Indexes 27 to 49 are 23 values, so the two frames together carry exactly Data(0) to
            ' Data(49).
            For Index = 27 To 49
                Ret(1) &= Format(Data(Index), "000") & ";"
            Next
            ' The third frame is the same trailing "18;" that HM77Properties.GetData appends after
            ' its EWR frames.
            Ret(2) = "18;"

            Return Ret

        End Function

    End Class

    ''' <summary>
    ''' HM77FDAInfo mirrors 42 bytes of device memory. Its properties decode four date fields in
    ''' 5-second units, four 32-bit IDs, two counts and two pairs of points scaled by 100. SetData
    ''' treats a block whose byte 8 reads 255 as empty. ExpandableObjectConverter lets a property
    ''' grid show these properties nested under the block.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HM77FDAInfo
        Implements IReadProperty, IWriteProperty

#Region "   Members"

        ''' <summary>
        ''' The block spans 434 to 475. Layout: three 13-byte groups follow, each holding a date, an
        ''' ID, a count and two points (at 0, 13 and 21), then two date/ID pairs at 26 and 34.
        ''' </summary>
        Private Const ADDRESS As Integer = 434
        ''' <summary>
        ''' LENGTH sizes the buffer, forms the read length and drives the frame count in
        ''' WriteCommand and GetData, so all of these change together.
        ''' </summary>
        Private Const LENGTH As Integer = 42

        ''' <summary>
        ''' The indexes run from 0 to 41. The last field, PropertyID, ends exactly at index 41.
        ''' </summary>
        Private Data(LENGTH - 1) As Byte

#End Region

#Region "   Properties"

        <System.ComponentModel.Category("OriginalTemp")> _
        Property OriginalTempDate() As Date
            Get

                Dim Ret As Date
                Dim Value As UInt32

                ' Bytes 0 to 3 hold the count. In Value * 5 below, UInteger times Integer widens
                ' to Long in Visual Basic, so even the largest count multiplies without overflow.
                Value = BitConverter.ToUInt32(Data, 0)
                ' UInt32.MaxValue is the value of four bytes that are all 255. Such a field reads
                ' as the base date instead of one far in the future.
                If Value = UInt32.MaxValue Then Value = 0

                ' These dates count units of 5 seconds since 1/1/2000. For example, a stored 17280
                ' is 86400 s, which is 2000-01-02 00:00.
                Ret = #1/1/2000#.AddSeconds(Value * 5)

                Return Ret

            End Get
            Set(ByVal Value As Date)
                ' The seconds are divided by 5 and CUInt rounds the result, so 12 s is stored as 2
                ' and reads back as 10 s. A date before 2000 gives a negative number, and CUInt
                ' throws on it.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value) / 5)), 0, Data, 0, 4)
            End Set
        End Property

        <System.ComponentModel.Category("OriginalTemp")> _
        Property OriginalTempID() As Integer
            Get
                ' Bytes 4 to 7 hold a signed 32-bit ID, and any Integer round-trips unchanged.
                Return BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property

        <System.ComponentModel.Category("OriginalTemp")> _
        Property OriginalTempCount() As Byte
            Get
                ' The getter never reports more than 2, matching the two point slots. The setter
                ' stores any byte unchanged.
                Return Math.Min(Data(8), 2)
            End Get
            Set(ByVal Value As Byte)
                ' A stored 5 reads back as 2 through the getter, so writing a count and then
                ' reading it need not return the same number.
                Data(8) = Value
            End Set
        End Property

        <System.ComponentModel.Category("OriginalTemp")> _
        Property OriginalTempPoints() As Single()
            Get
                ' Point 0 sits at bytes 9 and 10 and point 1 at bytes 11 and 12, just before
                ' TempAdjustDate at 13.
                Dim Intern As Short
                Dim Ret(1) As Single

                For Intern = 0 To 1
                    ' Each point is stored as a signed 16-bit count of hundredths. For example,
                    ' 23.45 is stored as 2345. Values outside ±327.67 overflow CShort in the
                    ' setter.
                    Ret(Intern) = CSng(BitConverter.ToInt16(Data, 9 + Intern * 2) / 100)
                Next
                ' The returned array is new on each call, so edits to it do not reach Data until
                ' the array is assigned back.
                Return Ret
            End Get
            Set(ByVal Value As Single())

                ' An array whose length is not exactly 2 is dropped without notice.
                If Value.Length = 2 Then
                    Dim Intern As Integer

                    For Intern = 0 To 1
                        Dim ByteArray As Byte()
                        ' Multiplying by 100 and applying CShort rounds to the nearest hundredth,
                        ' with exact halves going to the even neighbour. For example, 23.456
                        ' becomes 2345.6, is stored as 2346 and reads back as 23.46.
                        ByteArray = BitConverter.GetBytes(CShort(Value(Intern) * 100))
                        ' Element 0 from GetBytes goes to the lower offset, which is the order
                        ' ToInt16 expects, so getter and setter agree on any machine.
                        Data(9 + Intern * 2) = ByteArray(0)
                        Data(10 + Intern * 2) = ByteArray(1)
                    Next
                End If

            End Set
        End Property

        ''' <summary>
        ''' This uses the same 5-second encoding as OriginalTempDate, at bytes 13 to 16, directly
        ''' after the two original points.
        ''' </summary>
        <System.ComponentModel.Category("TempAdjust")> _
        Property TempAdjustDate() As Date
            Get

                Dim Ret As Date
                Dim Value As UInt32

                ' As with the first date, a field of four 255 bytes reads as the base date.
                Value = BitConverter.ToUInt32(Data, 13)
                If Value = UInt32.MaxValue Then Value = 0

                Ret = #1/1/2000#.AddSeconds(Value * 5)

                Return Ret

            End Get
            Set(ByVal Value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value) / 5)), 0, Data, 13, 4)
            End Set
        End Property

        <System.ComponentModel.Category("TempAdjust")> _
        Property TempAdjustID() As Integer
            Get
                ' Bytes 17 to 20 hold the adjust ID, and byte 21 after it holds the adjust count.
                Return BitConverter.ToInt32(Data, 17)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 17, 4)
            End Set
        End Property

        <System.ComponentModel.Category("TempAdjust")> _
        Property TempAdjustCount() As Byte
            Get
                ' The getter never reports more than 2. The setter stores any byte unchanged.
                Return Math.Min(Data(21), 2)
            End Get
            Set(ByVal Value As Byte)
                Data(21) = Value
            End Set
        End Property

        <System.ComponentModel.Category("TempAdjust")> _
        Property TempAdjustPoints() As Single()
            Get
                ' The points are at 22-23 and 24-25, the last four bytes of the second 13-byte
                ' group.
                Dim Intern As Short
                Dim Ret(1) As Single

                For Intern = 0 To 1
                    ' Each point is in hundredths as a signed 16-bit value, at offsets 22 and 24.
                    Ret(Intern) = CSng(BitConverter.ToInt16(Data, 22 + Intern * 2) / 100)
                Next
                Return Ret
            End Get
            Set(ByVal Value As Single())

                ' If Value is Nothing, reading Length throws a NullReferenceException out of the
                ' setter, because nothing here catches it.
                If Value.Length = 2 Then
                    Dim Intern As Integer

                    For Intern = 0 To 1
                        Dim ByteArray As Byte()
                        ' This uses the same CShort rounding as OriginalTempPoints. For example,
                        ' -5.5 becomes -550 and is stored as the two bytes of that signed value.
                        ByteArray = BitConverter.GetBytes(CShort(Value(Intern) * 100))
                        Data(22 + Intern * 2) = ByteArray(0)
                        Data(23 + Intern * 2) = ByteArray(1)
                    Next
                End If

            End Set
        End Property

        ''' <summary>
        ''' Bytes 26 to 29 use the same encoding and the same all-255 rule as the other dates. This
        ''' property and the next three carry no Category, so a property grid groups them apart from
        ''' the OriginalTemp and TempAdjust entries.
        ''' </summary>
        Property UpdateDate() As Date
            Get

                Dim Ret As Date
                Dim Value As UInt32

                Value = BitConverter.ToUInt32(Data, 26)
                If Value = UInt32.MaxValue Then Value = 0

                Ret = #1/1/2000#.AddSeconds(Value * 5)

                Return Ret

            End Get
            Set(ByVal Value As Date)
                ' The same 5-second units are used as for the other dates in this block.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value) / 5)), 0, Data, 26, 4)
            End Set
        End Property

        Property UpdateID() As Integer
            Get
                ' Bytes 30 to 33, paired with UpdateDate.
                Return BitConverter.ToInt32(Data, 30)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 30, 4)
            End Set
        End Property

        ''' <summary>
        ''' Bytes 34 to 37, paired with PropertyID at bytes 38 to 41.
        ''' </summary>
        Property PropertyDate() As Date
            Get

                Dim Ret As Date
                Dim Value As UInt32

                Value = BitConverter.ToUInt32(Data, 34)
                If Value = UInt32.MaxValue Then Value = 0

                Ret = #1/1/2000#.AddSeconds(Value * 5)

                Return Ret

            End Get
            Set(ByVal Value As Date)
                ' As in the other date setters, a date before the base date makes CUInt throw, and
                ' that exception leaves the setter.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value) / 5)), 0, Data, 34, 4)
            End Set
        End Property

        Property PropertyID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 38)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 38, 4)
            End Set
        End Property

#End Region

#Region "   IReadProperty"

        ReadOnly Property ReadCommand() As String
            Get
                ' With ADDRESS 434 and LENGTH 42 this yields "ERD 0;434;042;".
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & _
                                    Format(LENGTH, "000") & ";"
            End Get

        End Property

#End Region

#Region "   IWriteProperty Members"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' (42 - 1) / 26 floors to 1, which gives two frames: 434 with 26 bytes and 460
                ' with 16 bytes.
                Dim C(CInt(Math.Floor((LENGTH - 1) / 26))) As String
                Dim Index As Integer

                ' The loop bound repeats the Floor expression used for the array size, so every
                ' slot of C is filled.
                For Index = 0 To CInt(Math.Floor((LENGTH - 1) / 26))
                    C(Index) = "EWR"
                Next
                Return C
            End Get
        End Property

        ''' <summary>
        ''' The byte loop runs over whatever reply arrives. A shorter reply updates only its leading
        ''' bytes and leaves the rest as they were.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim ProtokollParts As String() = DataString.Split(";"c)
                Dim Index As Integer
                ' There is no length check here, unlike Coefficients. A reply with more than 42
                ' values throws once it runs past Data, and the handler catches it.
                For Index = 0 To ProtokollParts.Length - 2
                    ' Val gives a Double that is rounded into the Byte. A negative value throws on
                    ' the assignment, and the catch below ends the loop there.
                    Data(Index) = Val(ProtokollParts(Index))
                Next

                ' Byte 8, OriginalTempCount, reading 0xFF marks an unwritten block. Zeroing the
                ' whole buffer makes every date read as 1/1/2000 and every count and ID read as 0.
                If Data(8) = &HFF Then
                    'Case LenGerät unbeschrieben
                    For Index = 0 To Data.Length - 1
                        ' After this loop byte 8 reads 0, so a later GetData sends zeros to the
                        ' device rather than the 255 pattern.
                        Data(Index) = 0
                    Next
                End If

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Ret(CInt(Math.Floor((LENGTH - 1) / 26))) As String

            Try
                Dim Index1 As Integer
                Dim Index2 As Integer

                ' The frame addresses come from ADDRESS + 26 * frame. The inner guard ends the
                ' second frame at byte 41.
                For Index1 = 0 To CInt(Math.Floor((LENGTH - 1) / 26))
                    ' Frame 1 starts at 434 + 26 = 460 and is written as "0;0460;".
                    Ret(Index1) = "0;" & Format(ADDRESS + Index1 * 26, "0000") & ";"
                    For Index2 = 0 To 25
                        If ((26 * Index1 + Index2) >= LENGTH) Then Exit For
                        Ret(Index1) &= Format(Data(26 * Index1 + Index2), "000") & ";"
                    Next
                Next
                Return Ret
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' The partial array is returned, and any frame not yet started stays Nothing.
                Return Ret
            End Try
        End Function

#End Region

        ''' <summary>
        ''' The empty constructor leaves Data all zero. Until SetData runs, every date reads as the
        ''' base date and every count, ID and point as zero. XML serialization needs a public
        ''' parameterless constructor, and this one provides it.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' HM77MFG mirrors the 76 manufacturing bytes at device address 0. Flag properties map single
    ''' bits of bytes 0 and 1, and text properties map fixed-width ASCII slices. WriteMode chooses
    ''' whether GetData and WriteCommand cover the whole block or only the serial-number bytes, and
    ''' SetData always returns the mode to a full write.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HM77MFG
        Implements IReadProperty, IWriteProperty

        ''' <summary>
        ''' WRITE_ALL is 0, so it is also the mode a newly created object starts in.
        ''' </summary>
        Public Enum eWriteMode As Integer

            WRITE_ALL = 0
            WRITE_SERIALNUMBER

        End Enum

        ''' <summary>
        ''' The properties below index Data with literal numbers, not with these names. Changing a
        ''' value here does not move any property, so both must be edited together.
        ''' </summary>
        Public Enum eAdr As Integer
            MFG_Bits1 = 0

            MFG_Bits2 = 1
            MFG_SerialNr = 2

            MFG_ID = 12
            MFG_HCount = 13    '* Hum-ADC Feinabgleich
            MFG_TCount = 14    '* Temp-ADC Feinabgleich
            MFG_ProdID = 15    '* Fertigungsnummer (Char)
            MFG_ProdDate = 16  '* fortlaufende Nummer innerhalb ProdID / Datum
            MFG_Name = 20      '* Bezeichnung Feuchtemodul (rel. DMP)
            MFG_Device = 32    '* Feuchtemodul/Kennung, Baudrate, OP Version
            MFG_HWVersion = 33
            MFG_Interface = 34
            MFG_HWReserve1 = 35
            MFG_AD7709I1 = 46   ' Current Coefficients
            MFG_AD7709I2 = 47
            MFG_AD7709I3 = 48
            MFG_AD7709U = 49   ' Voltage Coefficients
        End Enum

#Region "   Members"

        ''' <summary>
        ''' This is a 76-byte image of device memory 0 to 75. The eAdr values above are byte offsets
        ''' into it.
        ''' </summary>
        Protected Data(75) As Byte

        Private m_WriteMode As eWriteMode

#End Region

#Region "   Properties"

        ''' <summary>
        ''' XmlIgnore leaves the mode out of XML, so a restored object writes the full block until
        ''' WriteMode is set again.
        ''' </summary>
        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
        Property WriteMode() As eWriteMode
            Get
                Return Me.m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                Me.m_WriteMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Byte 0 uses bits 0 to 3 for DAC1, DAC2, logging and RS485. Bits 4 to 7 have no property
        ''' here, but they survive a read followed by a full write unchanged.
        ''' </summary>
        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property DAC1Enable() As Boolean
            Get
                ' When the bit is clear, the getter ends without a Return and so yields False. The
                ' same holds for every flag getter here.
                If (Data(0) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The Else mask is the bit's complement, so only that bit is cleared and the
                ' others in the byte are kept.
                If Value Then Data(0) = (Data(0) Or 1) _
                Else Data(0) = (Data(0) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property DAC2Enable() As Boolean
            Get
                If (Data(0) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(0) = (Data(0) Or 2) _
                Else Data(0) = (Data(0) And &HFD)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property LoggEnable() As Boolean
            Get
                If (Data(0) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(0) = (Data(0) Or 4) _
                Else Data(0) = (Data(0) And &HFB)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property RS485() As Boolean
            Get
                If (Data(0) And 8) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(0) = (Data(0) Or 8) _
                Else Data(0) = (Data(0) And &HF7)
            End Set
        End Property

        ''' <summary>
        ''' Byte 1 uses all eight bits, from AdjustHumi at bit 0 (value 1) to CheckEnable at bit 7
        ''' (value 128).
        ''' </summary>
        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property AdjustHumi() As Boolean
            Get
                If (Data(1) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 1) _
                Else Data(1) = (Data(1) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property AdjustTemp() As Boolean
            Get
                If (Data(1) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 2) _
                Else Data(1) = (Data(1) And &HFD)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property AutoAdjust() As Boolean
            Get
                If (Data(1) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 4) _
                Else Data(1) = (Data(1) And &HFB)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property HumiEnable() As Boolean
            Get
                If (Data(1) And 8) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 8) _
                Else Data(1) = (Data(1) And &HF7)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property TempEnable() As Boolean
            Get
                If (Data(1) And 16) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 16) _
                Else Data(1) = (Data(1) And &HEF)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property HeatEnable() As Boolean
            Get
                If (Data(1) And 32) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 32) _
                Else Data(1) = (Data(1) And &HDF)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property CleanEnable() As Boolean
            Get
                If (Data(1) And 64) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 64) _
                Else Data(1) = (Data(1) And &HBF)
            End Set
        End Property

        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property CheckEnable() As Boolean
            Get
                If (Data(1) And 128) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(1) = (Data(1) Or 128) _
                Else Data(1) = (Data(1) And &H7F)
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' Trim removes only padding spaces, so leading zeros added by the setter stay in
                ' the returned value.
                Return System.Text.ASCIIEncoding.ASCII.GetString(Data, 2, 10).Trim()
            End Get
            Set(ByVal Value As String)
                ' Short values are padded with leading zeros to 10 characters. Longer values are
                ' cut to their first 10 characters. Characters outside ASCII are stored as "?".
                Value = Value.PadLeft(10, "0"c)
                ' GetBytes copies exactly characters 0 to 9 of the padded text into Data(2) to
                ' Data(11), so IDChar at byte 12 is never touched. For example, "12345" is stored
                ' as "0000012345". A Nothing value fails in PadLeft before anything is written.
                System.Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 10, Data, 2)
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' Chr maps the stored byte back to a character using the same ANSI code page that
                ' Asc uses in the setter.
                Return Chr(Data(12))
            End Get
            Set(ByVal Value As Char)
                ' Asc returns the character's code in the current code page. A code outside 0 to
                ' 255 cannot fit the Byte, and the assignment throws.
                Data(12) = Asc(Value)
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property HumiADCCount() As Byte
            Get
                ' This is byte 13, named MFG_HCount in eAdr, and its value is returned raw.
                Return Data(13)
            End Get
            Set(ByVal Value As Byte)
                Data(13) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property TempADCCount() As Byte
            Get
                ' This is byte 14, named MFG_TCount in eAdr.
                Return Data(14)
            End Get
            Set(ByVal Value As Byte)
                Data(14) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                ' This is byte 15, which eAdr names MFG_ProdID. It is exposed here as a number,
                ' and ProdIDString prints it in decimal.
                Return Data(15)
            End Get
            Set(ByVal Value As Byte)
                Data(15) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property ProdDate() As Date
            Get
                Dim Sekunden As UInt32

                ' There is no all-255 check here, unlike the FDA dates, so an unwritten field
                ' reads as about 136 years after the base date.
                Sekunden = BitConverter.ToUInt32(Data, 16)
                ' Unlike the 5-second units in HM77FDAInfo, this counts whole seconds since
                ' 1/1/2000.
                Return #1/1/2000#.AddSeconds(Sekunden)
            End Get
            Set(ByVal Value As Date)
                Dim bytTemp As Byte()
                ' A date before 1/1/2000 gives a negative count, and CUInt throws on it.
                bytTemp = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value)))
                ' Bytes 16 to 19 take the four count bytes in BitConverter order, which is how the
                ' getter reads them.
                Data(16) = bytTemp(0)
                Data(17) = bytTemp(1)
                Data(18) = bytTemp(2)
                Data(19) = bytTemp(3)
            End Set

        End Property

        ''' <summary>
        ''' The number after the dash is ProdDate turned back into seconds since the base date,
        ''' which equals the stored count. Ten digits are enough for any UInt32.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' An example is ProdID 7 with ProdDate 2000-01-02, which gives "7-0000086400".
                Return Me.ProdID & "-" & Format(DateDiff(DateInterval.Second, #1/1/2000#, Me.ProdDate), "0000000000")
            End Get
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' Trim drops the padding spaces the setter adds, so a name set as "ABC" reads back
                ' as "ABC" even though 12 bytes are stored.
                Return System.Text.ASCIIEncoding.ASCII.GetString(Data, 20, 12).Trim()
            End Get
            Set(ByVal Value As String)
                ' The name occupies exactly the 12 bytes from 20 to 31. Longer values are cut and
                ' shorter ones are padded with spaces.
                Value = Value.PadRight(12)
                System.Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 12, Data, 20)
            End Set
        End Property

        ''' <summary>
        ''' This is byte 32, called MFG_Device in eAdr, and it is stored and read raw.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                Return Data(32)
            End Get
            Set(ByVal Value As Byte)
                Data(32) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                Return Data(33)
            End Get
            Set(ByVal Value As Byte)
                Data(33) = Value
            End Set
        End Property

        ''' <summary>
        ''' This is byte 34. Bytes 35 to 45, from MFG_HWReserve1 on, have no property but still
        ''' travel in full reads and writes.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property InterfaceType() As Byte
            Get
                Return Data(34)
            End Get
            Set(ByVal Value As Byte)
                Data(34) = Value
            End Set
        End Property

        ''' <summary>
        ''' Bytes 46 to 49 hold the four AD7709 values. Bytes 50 to 75 have no property in this
        ''' class.
        ''' </summary>
        <System.ComponentModel.Category("MFG")> _
        Public Property AD7709I1() As Byte
            Get
                Return Data(46)
            End Get
            Set(ByVal Value As Byte)
                Data(46) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property AD7709I2() As Byte
            Get
                Return Data(47)
            End Get
            Set(ByVal Value As Byte)
                Data(47) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property AD7709I3() As Byte
            Get
                Return Data(48)
            End Get
            Set(ByVal Value As Byte)
                Data(48) = Value
            End Set
        End Property

        <System.ComponentModel.Category("MFG")> _
        Public Property AD7709U() As Byte
            Get
                Return Data(49)
            End Get
            Set(ByVal Value As Byte)
                Data(49) = Value
            End Set
        End Property

#End Region

#Region "   IReadProperty Members"

        ReadOnly Property ReadCommand() As String
            Get
                ' The read covers the whole 76-byte block from address 0, "ERD 0;000;076;".
                Return "ERD 0;" & "000" & ";" & Format(76, "000") & ";"
            End Get
        End Property

#End Region

#Region "   IWriteProperty"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Ret starts with one slot, the size WRITE_SERIALNUMBER needs, and grows only for
                ' WRITE_ALL.
                Dim Ret(0) As String
                Dim i As Integer

                ' WRITE_ALL needs three EWR commands, matching the three frames in GetData.
                ' WRITE_SERIALNUMBER needs one.
                If Me.m_WriteMode = eWriteMode.WRITE_ALL Then
                    ' ReDim without Preserve is enough here, because the loop below fills every
                    ' slot afterwards.
                    ReDim Ret(2)
                End If

                For i = 0 To Ret.Length - 1
                    Ret(i) = "EWR"
                Next
                Return Ret
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                ' The reply is split on semicolons as in the other blocks, and the loop bound
                ' skips its trailing empty part.
                Dim ProtokollParts As String() = DataString.Split(";"c)
                Dim i As Integer
                ' Every read switches back to WRITE_ALL. Code that wants a serial-only write has
                ' to set WriteMode after the read.
                Me.m_WriteMode = HM77.HM77MFG.eWriteMode.WRITE_ALL

                For i = 0 To ProtokollParts.Length - 2
                    ' Each part is converted implicitly from String to Byte. A non-numeric part or
                    ' a value above 255 throws, and the handler catches it, leaving the earlier
                    ' bytes already updated. There is no length check.
                    Data(i) = ProtokollParts(i)
                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Ret(2) As String

            Try
                Dim Index As Integer

                ' The first frame ends at byte 26 and the next starts at 27, so the three frames
                ' are contiguous and none of them overlaps another.
                If Me.m_WriteMode = eWriteMode.WRITE_ALL Then
                    ' The three frames cover bytes 0-26 at 000, 27-53 at 027 and 54-75 at 054.
                    ' Each frame's start address must equal the first byte index it carries.
                    Ret(0) = "0;000;"

                    For Index = 0 To 26
                        Ret(0) &= Format(Data(Index), "000") & ";"
                    Next
                    Ret(1) = "0;027;"
                    For Index = 27 To 53
                        Ret(1) &= Format(Data(Index), "000") & ";"
                    Next
                    Ret(2) = "0;054;"
                    For Index = 54 To 75
                        Ret(2) &= Format(Data(Index), "000") & ";"
                    Next
                Else
                    If Me.m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                        ' ReDim shrinks the result to one slot, matching the single EWR that
                        ' WriteCommand gives in this mode.
                        ReDim Ret(0)
                        ' Only the 10 serial number bytes at offsets 2 to 11 are written, starting
                        ' at device address 002.
                        Ret(0) = "0;002;"
                        For Index = 2 To 11
                            Ret(0) &= Format(Data(Index), "000") & ";"
                        Next
                    End If

                End If
                Return Ret
            Catch ex As Exception
                ' After the handler the function ends without a Return, so the caller receives
                ' Nothing rather than a partial array.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function

#End Region

        Public Sub New()
            ' This eight-character placeholder is stored left-padded as "00????????".
            Me.SerialNumber = "????????"
            ' Twelve spaces fill bytes 20 to 31, and the Trim in DeviceName turns them into an
            ' empty string.
            Me.DeviceName = Space(12)
        End Sub

    End Class

    ''' <summary>
    ''' HM77Password takes everything else from HygroClip.HygroClipPassword and supplies only its
    ''' own read address.
    ''' </summary>
    Public Class HM77Password
        Inherits HygroClip.HygroClipPassword

        ''' <summary>
        ''' 183 is 76 + eAdr.LockPassword (107), so this reads the same 8 password bytes that
        ''' HM77Properties.Password exposes.
        ''' </summary>
        Private Const ADDRESS As Integer = 183

        ''' <summary>
        ''' With ADDRESS 183 this yields "ERD 0;183;008;".
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(8, "000") & ";"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' HM77Properties mirrors 201 bytes of device memory starting at address 76. Each property
    ''' reads or writes its slice of Data at the offset named in eAdr, some with clamped or offset
    ''' encodings. In WRITE_PROPERTIES mode GetData produces the full set of frames, closed by a
    ''' "18;" frame paired with a TST command. In WRITE_UPDATE_FDA mode it leaves every frame empty.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HM77Properties
        Implements IReadProperty, IWriteProperty

#Region "   Properties"

        ''' <summary>
        ''' WRITE_PROPERTIES is 0, which is the starting value of m_WriteMode.
        ''' </summary>
        Public Enum eWriteMode As Integer

            WRITE_PROPERTIES = 0
            WRITE_UPDATE_FDA

        End Enum

        ''' <summary>
        ''' Each value is the start offset of a field within Data and also its distance from ADDRESS
        ''' on the device. A field's length is the gap to the next name, so Description, for
        ''' example, runs from 76 up to LockStatus at 106. Names starting with Res, and others such
        ''' as HeatErrTol and the AutoAdj entries, have no property but travel with every read and
        ''' full write.
        ''' </summary>
        Public Enum eAdr As Integer

            Bits1 = 0
            Bits2 = 1
            Res1 = 2
            Baud = 5
            UnitTemp = 6
            UnitHumi = 7
            UnitHumiString = 8
            CalcSelect = 10
            Pressure = 11
            UnitPressure = 15
            UnitEnthalpie = 16
            UnitConc1 = 17
            UnitConc2 = 18
            Endstufe = 19
            Out1Select = 20
            Out2Select = 21
            Out1LowRange = 22
            Out1HighRange = 24
            Out2LowRange = 26
            Out2HighRange = 28
            FixValue1 = 30
            FixValue2 = 34
            Res2 = 38
            Alarm1Lo = 39
            Alarm1Hi = 43
            Alarm1Hy = 47
            Alarm2Lo = 51
            Alarm2Hi = 55
            Alarm2Hy = 59
            Alarm3Lo = 63
            Alarm3Hi = 67
            Alarm3Hy = 71
            AD7709Freq = 75
            Description = 76
            LockStatus = 106
            LockPassword = 107
            Res3 = 115
            HeatMode = 125
            HeatFistDate = 126
            HeatInt = 130
            HeatDuration = 131
            HeatTemp = 132
            HeatHLow = 133
            HeatHHigh = 134
            HeatTLow = 135
            HeatTHigh = 136
            HeatErrTol = 137
            Res4 = 138
            CleanMode = 144
            CleanFistDate = 145
            CleanInt = 149
            CleanDuration = 150
            CleanTemp = 151
            CleanHLow = 152
            CleanHHigh = 153
            CleanTLow = 154
            CleanTHigh = 155
            CleanErrTol = 156
            Res5 = 157
            CheckMode = 163
            CheckInt = 164
            CheckIntErr = 165
            CheckFirstDate = 166
            CheckFirstDateErr = 170
            CheckHLow = 174
            CheckHHigh = 175
            CheckTLow = 176
            CheckTHigh = 177
            CheckTol = 178
            CheckTolT = 179
            Res6 = 180
            AutoAdjMode = 185
            AutoAdjFirstDate = 186
            AutoAdjErrTol = 190
            AutoAdj2PdH = 191
            AutoAdj2PdT = 192
            AutoAdjHStab = 193
            AutoAdjTStab = 195
            AutoAdjInt = 197
            Res7 = 198
            PropEnd = 201


        End Enum

        ''' <summary>
        ''' Units are stored as single bytes, and the getters convert any byte to eUnit. An
        ''' undefined value such as 50 therefore comes back as that number, and TempUnitString and
        ''' PressureUnitString then answer "?".
        ''' </summary>
        Public Enum eUnit As Byte

            UNIT_NONE = 0
            UNIT_HUMI = 1 'Humidity %Hum and °C
            UNIT_HUMI_AW = 2 'Humidity aw and °C
            UNIT_C = 3
            UNIT_F = 4
            UNIT_hPa = 5
            UNIT_InHG = 6 'Inch of Mercury  
            UNIT_PSI = 7 'Pounds per squar inch   
            UNIT_kJkg = 8 'Enthalpy
            UNIT_BTUlb = 9 'Enthalpy 
            UNIT_gm3 = 10 'Vapour concen. / concen at sat
            UNIT_grft3 = 11 'Vapour concen. / concen at sat 
            UNIT_gkg = 12 'Spec. Humidity / Mixing Ratio
            UNIT_grlb = 13 'grains / pound (gr/lb)
            UNIT_USER = 100

        End Enum

        Public Enum eDataSelect As Byte

            Unused = 0
            Humi = 1
            Temp = 2
            Calc = 3

        End Enum

        ''' <summary>
        ''' Baudrate exposes the raw byte rather than this enum, so nothing limits it to 0 or 1.
        ''' </summary>
        Public Enum eBaudrate As Byte
            Baud19200 = 0
            Baud57600 = 1
        End Enum

        Public Enum eBacklight As Byte
            AllwaysOff = 0
            AllwaysOn = 1
            OnAfterKeyPress = 2

        End Enum

        ''' <summary>
        ''' This enum is declared As Integer but stored in one byte. The Endstufe setter narrows the
        ''' value, so only 0 to 255 can be stored.
        ''' </summary>
        Public Enum eEndstufe As Integer
            Endstufe0_1V = 0
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum

        Public Enum eCalculation As Byte

            CALC_NONE = 0
            CALC_DEWPOINT_DP = 1        'Dew point
            CALC_FROSTPOINT_FP = 2      'Frost point
            CALC_WETBULB_Tw = 3         'Wet bulb temperature
            CALC_ENTHALPY_H = 4         'Enthalpy
            CALC_VAPOR_CONC_Dv = 5      'Vapor concentration
            CALC_SPEC_HUMI_Q = 6        'Specific humidity
            CALC_MIXING_RATIO_R = 7     'Mixing ratio
            CALC_CONC_AT_SAT_Dvs = 8
            CALC_PARTIAL_PR_E = 9
            CALC_SATURATION_PR_Ew = 10

        End Enum

        ''' <summary>
        ''' eInterval counts from Hour at 0 to Month at 3, while eCleanInterval starts with Day at
        ''' 0. The same stored byte therefore means a different period depending on which property
        ''' reads it.
        ''' </summary>
        Public Enum eInterval As Integer
            Hour = 0
            Day = 1
            Week = 2
            Month = 3
        End Enum

        Public Enum eCleanInterval As Integer
            Day = 0
            Week = 1
            Month = 2
        End Enum

        ''' <summary>
        ''' The properties block starts at 76, right after the 76-byte manufacturing block. It spans
        ''' 76 to 276.
        ''' </summary>
        Protected Const ADDRESS As Integer = 76
        ''' <summary>
        ''' READLENGTH sizes Data and bounds the frame guard in GetData, while WRITELENGTH sets the
        ''' frame count and the part check in SetData. Both are 201, which equals eAdr.PropEnd.
        ''' </summary>
        Protected Const READLENGTH As Integer = 201
        Protected Const WRITELENGTH As Integer = 201

        ''' <summary>
        ''' The buffer size equals eAdr.PropEnd (201). Every eAdr value is an offset into this
        ''' buffer, not a device address.
        ''' </summary>
        Protected Data(READLENGTH - 1) As Byte

        ''' <summary>
        ''' The mode starts at 0, WRITE_PROPERTIES. Because WriteMode is XmlIgnore, deserialized
        ''' objects also start there.
        ''' </summary>
        Private m_WriteMode As eWriteMode

#End Region

#Region "Properties"


#Region "   General Properties"

        <System.ComponentModel.Category("Write-Settings")> _
        <System.Xml.Serialization.XmlIgnore()> _
        Property WriteMode() As eWriteMode
            Get
                Return Me.m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                Me.m_WriteMode = Value
            End Set
        End Property

#End Region

#Region "   FixValue"

        ''' <summary>
        ''' Bits1 holds FixValue1Enable in bit 0, FixValue2Enable in bit 1 and MeasureLimitEnable in
        ''' bit 2. The other five bits have no property.
        ''' </summary>
        <System.ComponentModel.Category("FixValue")> _
Public Property FixValue1Enable() As Boolean
            Get
                ' Eadr names the eAdr enum; Visual Basic matches names regardless of case.
                If (Data(Eadr.Bits1) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits1) = (Data(Eadr.Bits1) Or 1) _
                Else Data(Eadr.Bits1) = (Data(Eadr.Bits1) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("FixValue")> _
Public Property FixValue2Enable() As Boolean
            Get
                If (Data(Eadr.Bits1) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits1) = (Data(Eadr.Bits1) Or 2) _
                Else Data(Eadr.Bits1) = (Data(Eadr.Bits1) And &HFD)
            End Set
        End Property

        ''' <summary>
        ''' This property has no Category attribute, so property grids list it outside the FixValue
        ''' group.
        ''' </summary>
        Public Property MeasureLimitEnable() As Boolean
            Get
                If (Data(Eadr.Bits1) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits1) = (Data(Eadr.Bits1) Or 4) _
                Else Data(Eadr.Bits1) = (Data(Eadr.Bits1) And &HFB)
            End Set
        End Property

#End Region

#Region "   Alarm"

        ''' <summary>
        ''' Bits2 holds the three alarm enables in bits 0 to 2.
        ''' </summary>
        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm1Enable() As Boolean
            Get
                If (Data(Eadr.Bits2) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits2) = (Data(Eadr.Bits2) Or 1) _
                Else Data(Eadr.Bits2) = (Data(Eadr.Bits2) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm2Enable() As Boolean
            Get
                If (Data(Eadr.Bits2) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits2) = (Data(Eadr.Bits2) Or 2) _
                Else Data(Eadr.Bits2) = (Data(Eadr.Bits2) And &HFD)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm3Enable() As Boolean
            Get
                If (Data(Eadr.Bits2) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.Bits2) = (Data(Eadr.Bits2) Or 4) _
                Else Data(Eadr.Bits2) = (Data(Eadr.Bits2) And &HFB)
            End Set
        End Property

#End Region

#Region "   Baudrate"

        Public Property Baudrate() As Byte
            Get
                Return Data(Eadr.Baud)
            End Get
            Set(ByVal Value As Byte)
                Data(Eadr.Baud) = Value
            End Set
        End Property

#End Region

#Region "   Language"

        <System.ComponentModel.Category("Language")> _
        Public Property UnitTemp() As eUnit
            Get
                Return Data(Eadr.UnitTemp)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitTemp) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
        Public Property UnitHumi() As eUnit
            Get
                Return Data(Eadr.UnitHumi)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitHumi) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public Property UnitHumiString() As String
            Get
                ' The field is the two characters at offsets 8 and 9. Trim makes a stored "  "
                ' read as empty, which turns HumiUnitString into just "%".
                Return System.Text.ASCIIEncoding.ASCII.GetString(Data, Eadr.UnitHumiString, 2).Trim()
            End Get
            Set(ByVal Value As String)
                ' The field is CalcSelect - UnitHumiString = 2 bytes long. Longer strings are cut
                ' to their first two characters.
                Value = Value.PadRight(Eadr.CalcSelect - Eadr.UnitHumiString)
                System.Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, Eadr.CalcSelect - Eadr.UnitHumiString, Data, Eadr.UnitHumiString)
            End Set
        End Property

#End Region

#Region "   Calculation"

        ''' <summary>
        ''' Byte 10 holds the calculation, and CalcUnitString picks its unit from this value.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
Public Property Calculation() As eCalculation
            Get
                Return Data(Eadr.CalcSelect)
            End Get
            Set(ByVal Value As eCalculation)
                Data(Eadr.CalcSelect) = Value
            End Set
        End Property

        ''' <summary>
        ''' This Single sits at offsets 11 to 14, ending just before UnitPressure at 15.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public Property PressureConst() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Pressure)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Pressure, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public Property UnitPressure() As eUnit
            Get
                Return Data(Eadr.UnitPressure)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitPressure) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public Property UnitEnthalpy() As eUnit
            Get
                Return Data(Eadr.UnitEnthalpie)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitEnthalpie) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public Property UnitConcentration1() As eUnit
            Get
                Return Data(Eadr.UnitConc1)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitConc1) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public Property UnitConcentration2() As eUnit
            Get
                Return Data(Eadr.UnitConc2)
            End Get
            Set(ByVal Value As eUnit)
                Data(Eadr.UnitConc2) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Language")> _
Public ReadOnly Property HumiUnitString() As String
            Get
                ' Every unit except aw is shown as "%" followed by the stored two-letter suffix.
                ' For example, "rh" gives "%rh".
                If Me.UnitHumi = eUnit.UNIT_HUMI_AW Then
                    Return "Aw"
                Else
                    Return "%" & Me.UnitHumiString
                End If
            End Get
        End Property

        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property TempUnitString() As String
            Get
                ' Only the two temperature units are recognised. UNIT_NONE or a humidity unit
                ' gives "?".
                If Me.UnitTemp = eUnit.UNIT_C Then
                    Return "°C"
                ElseIf Me.UnitTemp = eUnit.UNIT_F Then
                    Return "°F"
                Else
                    Return "?"
                End If
            End Get

        End Property

        <System.ComponentModel.Category("Language")> _
        Public ReadOnly Property PressureUnitString() As String
            Get
                ' Only hPa, inches of mercury and PSI are recognised, and any other byte gives
                ' "?".
                If Me.UnitPressure = eUnit.UNIT_hPa Then
                    Return "hPa"
                ElseIf Me.UnitPressure = eUnit.UNIT_InHG Then
                    Return "Inch HG"
                ElseIf Me.UnitPressure = eUnit.UNIT_PSI Then
                    Return "PSI"
                Else
                    Return "?"
                End If
            End Get

        End Property

        ''' <summary>
        ''' For example, CALC_DEWPOINT_DP with UnitTemp set to UNIT_F returns "°F" through
        ''' TempUnitString, and CALC_ENTHALPY_H with UNIT_kJkg returns "kJ/kg". Or evaluates every
        ''' comparison in each condition, which here only repeats byte reads.
        ''' </summary>
        <System.ComponentModel.Category("Language")> _
Public ReadOnly Property CalcUnitString() As String
            Get
                ' CALC_NONE and any unlisted calculation return an empty string. A listed
                ' calculation whose unit byte is not recognised returns "?".
                If Me.Calculation = eCalculation.CALC_DEWPOINT_DP Or Me.Calculation = eCalculation.CALC_FROSTPOINT_FP Or Me.Calculation = eCalculation.CALC_WETBULB_Tw Then
                    Return Me.TempUnitString
                ElseIf Me.Calculation = eCalculation.CALC_ENTHALPY_H Then
                    If Me.UnitEnthalpy = eUnit.UNIT_kJkg Then
                        Return "kJ/kg"
                    ElseIf Me.UnitEnthalpy = eUnit.UNIT_BTUlb Then
                        Return "BTU/lb"
                    Else
                        Return "?"
                    End If
                ElseIf Me.Calculation = eCalculation.CALC_PARTIAL_PR_E Or Me.Calculation = eCalculation.CALC_SATURATION_PR_Ew Then
                    Return Me.PressureUnitString
                ElseIf Me.Calculation = eCalculation.CALC_VAPOR_CONC_Dv Or Me.Calculation = eCalculation.CALC_CONC_AT_SAT_Dvs Then
                    If Me.UnitConcentration1 = eUnit.UNIT_gm3 Then
                        Return "g/m3"
                    ElseIf Me.UnitConcentration1 = eUnit.UNIT_grft3 Then
                        Return "gr/ft3"
                    Else
                        Return "?"
                    End If
                ElseIf Me.Calculation = eCalculation.CALC_SPEC_HUMI_Q Or Me.Calculation = eCalculation.CALC_MIXING_RATIO_R Then
                    If Me.UnitConcentration2 = eUnit.UNIT_gkg Then
                        Return "g/kg"
                    ElseIf Me.UnitConcentration2 = eUnit.UNIT_grlb Then
                        Return "gr/lb"
                    Else
                        Return "?"
                    End If
                Else
                    Return ""
                End If
            End Get
        End Property

#End Region

#Region "   Output"

        ''' <summary>
        ''' This is byte 19. Values beyond the five members of eEndstufe are stored and returned as
        ''' plain numbers.
        ''' </summary>
        <System.ComponentModel.Category("Output")> _
        Public Property Endstufe() As eEndstufe
            Get
                Return Data(Eadr.Endstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(Eadr.Endstufe) = Value
            End Set
        End Property

        ''' <summary>
        ''' Byte 20 selects the source for output 1 and byte 21 for output 2. Values outside
        ''' eDataSelect come back unnamed.
        ''' </summary>
        <System.ComponentModel.Category("Output")> _
Public Property Out1Select() As eDataSelect
            Get
                Return Data(Eadr.Out1Select)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(Eadr.Out1Select) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Output")> _
        Public Property Out1Low() As Short
            Get
                ' This is a signed 16-bit value over two bytes, in BitConverter's byte order. The
                ' setters write both bytes.
                Return BitConverter.ToInt16(Data, Eadr.Out1LowRange)
            End Get
            Set(ByVal Value As Short)

                Dim Templ As Byte()
                Templ = BitConverter.GetBytes(Value)
                Data(Eadr.Out1LowRange) = Templ(0)
                Data(Eadr.Out1LowRange + 1) = Templ(1)

            End Set
        End Property

        ''' <summary>
        ''' This value sits at offsets 24 and 25, written with element 0 of GetBytes first, as for
        ''' Out1Low.
        ''' </summary>
        <System.ComponentModel.Category("Output")> _
        Public Property Out1Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, Eadr.Out1HighRange)
            End Get
            Set(ByVal Value As Short)

                Dim Templ As Byte()
                Templ = BitConverter.GetBytes(Value)
                Data(Eadr.Out1HighRange) = Templ(0)
                Data(Eadr.Out1HighRange + 1) = Templ(1)

            End Set
        End Property

        <System.ComponentModel.Category("Output")> _
Public Property Out2Select() As eDataSelect
            Get
                Return Data(Eadr.Out2Select)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(Eadr.Out2Select) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Output")> _
        Public Property Out2Low() As Short
            Get
                ' The Out2 range values sit at 26-27 and 28-29, directly before FixValue1 at 30.
                Return BitConverter.ToInt16(Data, Eadr.Out2LowRange)
            End Get
            Set(ByVal Value As Short)

                Dim Templ As Byte()
                Templ = BitConverter.GetBytes(Value)
                Data(Eadr.Out2LowRange) = Templ(0)
                Data(Eadr.Out2LowRange + 1) = Templ(1)

            End Set
        End Property

        <System.ComponentModel.Category("Output")> _
        Public Property Out2Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, Eadr.Out2HighRange)
            End Get
            Set(ByVal Value As Short)

                Dim Templ As Byte()
                Templ = BitConverter.GetBytes(Value)
                Data(Eadr.Out2HighRange) = Templ(0)
                Data(Eadr.Out2HighRange + 1) = Templ(1)

            End Set
        End Property

#End Region

#Region "   Fix Values"

        ''' <summary>
        ''' This Single uses offsets 30 to 33. FixValue2 follows at 34 to 37, then the one-byte Res2
        ''' at 38.
        ''' </summary>
        <System.ComponentModel.Category("FixValue")> _
Public Property FixValue1() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.FixValue1)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.FixValue1, 4)
            End Set
        End Property

        <System.ComponentModel.Category("FixValue")> _
Public Property FixValue2() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.FixValue2)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.FixValue2, 4)
            End Set
        End Property

#End Region

#Region "   Alarm"

        ''' <summary>
        ''' The nine alarm Singles fill offsets 39 to 74 without gaps, four bytes each. Alarm3Hy
        ''' ends at 74, just before AD7709Freq at 75.
        ''' </summary>
        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm1Low() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm1Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm1Lo, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm1Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm1Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm1Hi, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm1Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm1Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm1Hy, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm2Low() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm2Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm2Lo, 4)
            End Set
        End Property


        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm2Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm2Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm2Hi, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm2Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm2Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm2Hy, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm3Low() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm3Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm3Lo, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm3Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm3Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm3Hi, 4)
            End Set
        End Property

        <System.ComponentModel.Category("Alarm")> _
Public Property Alarm3Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, Eadr.Alarm3Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, Eadr.Alarm3Hy, 4)
            End Set
        End Property

#End Region

#Region "   Device Information"

        ''' <summary>
        ''' This is byte 75, the last byte before Description.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public Property AD7709Freq() As Byte
            Get
                Return Data(Eadr.AD7709Freq)
            End Get
            Set(ByVal Value As Byte)
                Data(Eadr.AD7709Freq) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Device")> _
Public Property Description() As String
            Get
                ' The description field spans offsets 76 to 105, which is 30 ASCII characters. The
                ' constructor's 12 spaces are padded to 30.
                Return System.Text.ASCIIEncoding.ASCII.GetString(Data, Eadr.Description, (Eadr.LockStatus - Eadr.Description)).Trim()
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(Eadr.LockStatus - Eadr.Description)
                System.Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, Eadr.LockStatus - Eadr.Description, Data, Eadr.Description)
            End Set
        End Property

#End Region

#Region "   Status"

        <System.ComponentModel.Category("Status")> _
        <System.Xml.Serialization.XmlIgnore()> _
Public Property Protection() As Boolean
            Get
                ' Only the value 1 counts as locked. Any other byte reads as unprotected.
                If Data(Eadr.LockStatus) = 1 Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Setting True writes 1 and False writes 0, so any other value that came from the
                ' device is replaced once the setter runs.
                If Value Then Data(Eadr.LockStatus) = 1 Else Data(Eadr.LockStatus) = CByte(0)
            End Set
        End Property

        <System.ComponentModel.Category("Status")> _
        <System.Xml.Serialization.XmlIgnore()> _
Public Property Password() As String
            Get
                ' The password occupies the 8 bytes from 107 to 114. Longer values are cut to
                ' their first 8 characters.
                Return System.Text.ASCIIEncoding.ASCII.GetString(Data, Eadr.LockPassword, Eadr.Res3 - Eadr.LockPassword).Trim()
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(Eadr.Res3 - Eadr.LockPassword)
                System.Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, Eadr.Res3 - Eadr.LockPassword, Data, Eadr.LockPassword)
            End Set
        End Property

#End Region

#Region "   Heat"

        ''' <summary>
        ''' HeatMode uses bits 0 to 5 and bit 7 for the heat flags. Bit 6 (value 64) has no
        ''' property.
        ''' </summary>
        <System.ComponentModel.Category("Heat")> _
        Public Property HeatAllwaysEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 1) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatIntervalEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 2) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HFD)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatHumiLowEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 4) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HFB)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatHumiHighEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 8) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 8) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HF7)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatTempLowEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 16) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 16) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HEF)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatTempHighEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 32) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 32) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &HDF)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatDurationLimitEnable() As Boolean
            Get
                If (Data(Eadr.HeatMode) And 128) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) Or 128) _
                Else Data(Eadr.HeatMode) = (Data(Eadr.HeatMode) And &H7F)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatFistDate() As Date
            Get
                Dim Sekunden As UInt32

                Sekunden = BitConverter.ToUInt32(Data, Eadr.HeatFistDate)
                ' Only offsets of up to one day are kept, so this reads as a time of day on
                ' 1/1/2000. For example, 06:30 is stored as 23400. Larger stored values read as
                ' midnight.
                If Sekunden > (24 * 3600) Then Sekunden = 0
                Return (#1/1/2000#.AddSeconds(Sekunden))
            End Get
            Set(ByVal Value As Date)
                Dim bytTemp As Byte()
                ' A date before 1/1/2000 gives a negative count, and CUInt throws on it.
                bytTemp = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value)))
                ' The setter applies no one-day limit. A date more than a day after the base date
                ' is written in full, and the getter then reads it as midnight.
                Data(Eadr.HeatFistDate) = bytTemp(0)
                Data(Eadr.HeatFistDate + 1) = bytTemp(1)
                Data(Eadr.HeatFistDate + 2) = bytTemp(2)
                Data(Eadr.HeatFistDate + 3) = bytTemp(3)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
Public Property HeatInterval() As eInterval
            Get
                ' Byte 130 is read as eInterval, where 1 means Day.
                Return Data(Eadr.HeatInt)
            End Get
            Set(ByVal Value As eInterval)
                Data(Eadr.HeatInt) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
Public Property HeatDuration() As Byte
            Get
                ' Byte 131 is stored and returned without scaling.
                Return Data(Eadr.HeatDuration)
            End Get
            Set(ByVal Value As Byte)
                Data(Eadr.HeatDuration) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatTemp() As Single
            Get
                ' The getter turns tenths back into the value, so a stored 25 reads as 2.5. A
                ' stored 0 reads as 0, even though the setter's clamp never writes it.
                Return CSng(Data(Eadr.HeatTemp) / 10)
            End Get
            Set(ByVal Value As Single)
                If Value < 0.1 Then Value = 0.1
                ' Values between the limits pass through unchanged. For example, 0.26 becomes 2.6,
                ' which the Byte assignment rounds to 3, and it reads back as 0.3.
                If Value > 10 Then Value = 10
                ' The value is stored in tenths and clamped to 0.1 to 10. For example, 2.5 is
                ' stored as 25.
                Data(Eadr.HeatTemp) = (Value * 10)
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatHumiLowThreshold() As Integer
            Get
                ' The byte is returned as stored. The setter's 0 to 100 clamp does not apply to
                ' values that came from the device.
                Return Data(Eadr.HeatHLow)
            End Get
            Set(ByVal Value As Integer)
                ' The thresholds are clamped to 0 to 100, which fits the one-byte field.
                If Value < 0 Then Value = 0
                If Value > 100 Then Value = 100
                Data(Eadr.HeatHLow) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatHumiHighThreshold() As Integer
            Get
                Return Data(Eadr.HeatHHigh)
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 Then Value = 0
                If Value > 100 Then Value = 100
                Data(Eadr.HeatHHigh) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatTempLowThreshold() As Integer
            Get
                ' The getter undoes the +100 offset, so byte 0 reads as -100 and byte 255 as 155.
                ' The setter's clamp covers exactly that range.
                Return Data(Eadr.HeatTLow) - 100
            End Get
            Set(ByVal Value As Integer)
                If Value < -100 Then Value = -100
                If Value > 155 Then Value = 155
                ' The temperature is stored with an offset of +100 so that negative values fit in
                ' an unsigned byte. For example, -20 is stored as 80.
                Data(Eadr.HeatTLow) = Value + 100
            End Set
        End Property

        <System.ComponentModel.Category("Heat")> _
        Public Property HeatTempHighThreshold() As Integer
            Get
                Return Data(Eadr.HeatTHigh) - 100
            End Get
            Set(ByVal Value As Integer)
                If Value < -100 Then Value = -100
                If Value > 155 Then Value = 155
                Data(Eadr.HeatTHigh) = Value + 100
            End Set
        End Property


#End Region

#Region "   Clean"

        ''' <summary>
        ''' Only bit 1 of CleanMode has a property here. Bit 0 and bits 2 to 7 have none.
        ''' </summary>
        <System.ComponentModel.Category("Clean")> _
        Public Property CleanIntervalEnable() As Boolean
            Get
                If (Data(Eadr.CleanMode) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.CleanMode) = (Data(Eadr.CleanMode) Or 2) _
                Else Data(Eadr.CleanMode) = (Data(Eadr.CleanMode) And &HFD)
            End Set
        End Property

        <System.ComponentModel.Category("Clean")> _
        Public Property CleanFistDate() As Date
            Get
                Dim Sekunden As UInt32

                Sekunden = BitConverter.ToUInt32(Data, Eadr.CleanFistDate)
                ' As with the heat date, only offsets of up to 86400 s are kept. Anything larger
                ' reads as midnight on 1/1/2000.
                If Sekunden > (24 * 3600) Then Sekunden = 0
                Return (#1/1/2000#.AddSeconds(Sekunden))
            End Get
            Set(ByVal Value As Date)
                Dim bytTemp As Byte()
                ' As with the heat date, the setter writes the full count without the one-day
                ' limit that the getter applies.
                bytTemp = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value)))
                Data(Eadr.CleanFistDate) = bytTemp(0)
                Data(Eadr.CleanFistDate + 1) = bytTemp(1)
                Data(Eadr.CleanFistDate + 2) = bytTemp(2)
                Data(Eadr.CleanFistDate + 3) = bytTemp(3)
            End Set
        End Property

        <System.ComponentModel.Category("Clean")> _
        Public Property CleanInterval() As eCleanInterval
            Get
                ' This byte is read as eCleanInterval, where 0 is Day, unlike HeatInterval and
                ' CheckInterval.
                Return Data(Eadr.CleanInt)
            End Get
            Set(ByVal Value As eCleanInterval)
                Data(Eadr.CleanInt) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Clean")> _
        Public Property CleanDuration() As Byte
            Get
                ' Byte 150 is stored and returned raw.
                Return Data(Eadr.CleanDuration)
            End Get
            Set(ByVal Value As Byte)
                Data(Eadr.CleanDuration) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Clean")> _
        Public Property CleanTemp() As Integer
            Get
                ' Byte 151 minus 100, so a stored 100 reads as 0 and a stored 255 reads as 155,
                ' above the setter's upper clamp of 150.
                Return Data(Eadr.CleanTemp) - 100
            End Get
            Set(ByVal Value As Integer)
                If Value < -100 Then Value = -100
                If Value > 150 Then Value = 150
                ' With the +100 offset, the clamp -100 to 150 maps to bytes 0 to 250.
                Data(Eadr.CleanTemp) = Value + 100
            End Set
        End Property

#End Region

#Region "   Check"

        <System.ComponentModel.Category("Check")> _
        Public Property CheckIntervalEnable() As Boolean
            Get
                ' Only bit 0 of CheckMode has a property here.
                If (Data(Eadr.CheckMode) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Data(Eadr.CheckMode) = (Data(Eadr.CheckMode) Or 1) _
                Else Data(Eadr.CheckMode) = (Data(Eadr.CheckMode) And &HFE)
            End Set
        End Property

        <System.ComponentModel.Category("Check")> _
        Public Property CheckInterval() As eInterval
            Get
                ' Byte 164 is read as eInterval. CheckIntErr at 165 has no property.
                Return Data(Eadr.CheckInt)
            End Get
            Set(ByVal Value As eInterval)
                Data(Eadr.CheckInt) = Value
            End Set
        End Property

        <System.ComponentModel.Category("Check")> _
        Public Property CheckFistDate() As Date
            Get
                Dim Sekunden As UInt32

                ' The getter reads offsets 166 to 169, CheckFirstDate. The four bytes after them,
                ' at CheckFirstDateErr, have no property.
                Sekunden = BitConverter.ToUInt32(Data, Eadr.CheckFirstDate)
                ' As with the heat date, only offsets of up to 86400 s are kept. Anything larger
                ' reads as midnight on 1/1/2000.
                If Sekunden > (24 * 3600) Then Sekunden = 0
                Return (#1/1/2000#.AddSeconds(Sekunden))
            End Get
            Set(ByVal Value As Date)
                Dim bytTemp As Byte()
                ' As in the other first-date setters, the full count is written, and a date before
                ' the base date makes CUInt throw.
                bytTemp = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Value)))
                Data(Eadr.CheckFirstDate) = bytTemp(0)
                Data(Eadr.CheckFirstDate + 1) = bytTemp(1)
                Data(Eadr.CheckFirstDate + 2) = bytTemp(2)
                Data(Eadr.CheckFirstDate + 3) = bytTemp(3)
            End Set
        End Property

        <System.ComponentModel.Category("Check")> _
        Public Property CheckTolerance() As Single
            Get
                ' Byte 178 holds the tolerance in tenths, so a stored 25 reads as 2.5.
                Return CSng(Data(Eadr.CheckTol) / 10)
            End Get
            Set(ByVal Value As Single)
                If Value < 0.1 Then Value = 0.1
                If Value > 25 Then Value = 25
                ' The tolerance is stored in tenths and clamped to 0.1 to 25, which is bytes 1 to
                ' 250. For example, 2.5 is stored as 25.
                Data(Eadr.CheckTol) = (Value * 10)
            End Set
        End Property

        <System.ComponentModel.Category("Check")> _
        Public Property CheckToleranceT() As Single
            Get
                ' Byte 179 is the byte right after CheckTol.
                Return CSng(Data(Eadr.CheckTolT) / 10)
            End Get
            Set(ByVal Value As Single)
                If Value < 0.1 Then Value = 0.1
                If Value > 25 Then Value = 25
                ' Same tenths encoding and 0.1 to 25 clamp as CheckTolerance.
                Data(Eadr.CheckTolT) = (Value * 10)
            End Set
        End Property

#End Region

#End Region

#Region "IReadProperty Members"

        ReadOnly Property ReadCommand() As String
            Get
                ' With ADDRESS 76 and READLENGTH 201 this yields "ERD 0;076;201;".
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & _
                    Format(READLENGTH, "000") & ";"
            End Get
        End Property

#End Region

#Region "IWriteProperty Members"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' There is one command per frame from GetData, so the two lists must keep the same
                ' length and order. With 201 bytes, Floor(201 / 26) = 7 gives EWR frames 0 to 7
                ' plus one extra slot, nine entries in all.
                Dim Ret(CInt(Math.Floor(WRITELENGTH / 26) + 1)) As String
                Dim Index As Integer

                If Me.m_WriteMode = eWriteMode.WRITE_PROPERTIES Then

                    For Index = 0 To CInt(Math.Floor(WRITELENGTH / 26))
                        Ret(Index) = "EWR"
                    Next
                    ' The loop above leaves Index one past its upper bound, at 8, so "TST" fills
                    ' the last of the nine slots. It pairs with the "18;" frame that GetData puts
                    ' in the same slot, and 18 is eTest.SoftwareInit. Changing the loop bound
                    ' moves this slot.
                    Ret(Index) = "TST"
                Else
                    ' In WRITE_UPDATE_FDA mode only a single EWR command is produced.
                    ReDim Ret(0)
                    ' In this mode GetData fills no frame, so this single command has no matching
                    ' frame from it.
                    Ret(0) = "EWR"
                End If


                Return Ret
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim ProtokollParts As String() = DataString.Split(";"c)
                ' A reply of 201 values ends in ";", so Split yields 202 parts, the last one
                ' empty. Any other count leaves the buffer unchanged and raises no error.
                If (ProtokollParts.Length = (WRITELENGTH + 1)) Then
                    Dim Index As Integer

                    For Index = 0 To ProtokollParts.Length - 2
                        ' Val returns a Double, and assigning it to a Byte rounds it. A value
                        ' above 255 throws, and the handler catches it after the earlier bytes
                        ' have already been overwritten.
                        Data(Index) = Val(ProtokollParts(Index))
                    Next
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Ret(CInt(Math.Floor(WRITELENGTH / 26) + 1)) As String

            Try
                Dim Index1 As Integer
                Dim Index2 As Integer

                ' In WRITE_UPDATE_FDA mode the If is skipped, and the nine-slot array is returned
                ' with every slot Nothing.
                If Me.m_WriteMode = eWriteMode.WRITE_PROPERTIES Then
                    ' This writes eight frames of up to 26 bytes, at device addresses 76, 102,
                    ' 128, ... 258. The last one carries only bytes 182 to 200 (19 bytes). After
                    ' the loop Index1 is 8, and that slot gets the trailing "18;" frame.
                    For Index1 = 0 To CInt(Math.Floor(WRITELENGTH / 26))
                        ' For Index1 = 7 the address is 76 + 182 = 258, written as "0;0258;".
                        Ret(Index1) = "0;" & Format(ADDRESS + Index1 * 26, "0000") & ";"
                        For Index2 = 0 To 25
                            ' This guard stops the last frame at byte 200, so no frame reads past
                            ' the 201-byte buffer.
                            If ((26 * Index1 + Index2) >= READLENGTH) Then Exit For
                            Ret(Index1) &= Format(Data(26 * Index1 + Index2), "000") & ";"
                        Next
                    Next
                    ' Last data in old Software
                    Ret(Index1) = "18;"
                End If

                Return Ret
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' The partly built array is returned, and slots after the failing frame stay
                ' Nothing.
                Return Ret
            End Try

        End Function

#End Region

        ''' <summary>
        ''' All other bytes stay zero until a reply is stored. Flags therefore read False, units
        ''' read UNIT_NONE and temperature thresholds read -100.
        ''' </summary>
        Public Sub New()

            Me.Description = Space(12)
            ' This writes two spaces into offsets 8 and 9, which the UnitHumiString getter trims
            ' to an empty string.
            Me.UnitHumiString = Space(2)

        End Sub

    End Class

    ''' <summary>
    ''' HM77StatusInfo keeps the status reply as text fields instead of bytes, and each read-only
    ''' property converts one field by its position. It has only a read side, ReadCommand and
    ''' SetData, and produces no write frames.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HM77StatusInfo
        Implements IReadProperty

#Region "   Members"

        ''' <summary>
        ''' After construction or SetData this array always has at least eight elements.
        ''' </summary>
        Private Data() As String

#End Region

#Region "   Properties"

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property DeviceTime() As Date
            Get

                Dim Ret As Date
                ' Val(Data(0)) gives a Double that is rounded into this UInt32. A negative or
                ' oversized field throws there, and the exception leaves the getter.
                Dim Value As UInt32

                ' Field 0 is whole seconds since 1/1/2000.
                Value = Val(Data(0))

                Ret = #1/1/2000#.AddSeconds(Value)

                Return Ret

            End Get

        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property SensorQuality() As Byte
            Get
                ' The Double from Val is rounded into a Byte, so a field above 255 or below 0
                ' throws when the property is read.
                Return Val(Data(1))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property AcquiredCount() As Byte
            Get
                Return Val(Data(2))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property LoggStatus() As Byte
            Get
                Return Val(Data(3))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property PowerupTime() As Byte
            Get
                Return Val(Data(4))
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property VccVoltage() As Integer
            Get
                ' Integer lets the voltage field go beyond one byte, unlike the Byte-typed fields
                ' around it.
                Return Val(Data(5))
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic compares a Nothing string as an empty one, so WriteProtect reads False
        ''' before the first reply.
        ''' </summary>
        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property WriteProtect() As Boolean
            Get
                ' Only the exact text "1" counts as write-protected.
                If Me.Data(6) = "1" Then Return True Else Return False
            End Get
        End Property

        <System.ComponentModel.Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                ' The field is returned as raw text. Before a reply arrives, or after a short
                ' reply was padded, it is Nothing.
                Return Me.Data(7)
            End Get
        End Property

#End Region

#Region "   IReadProperty Members"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property ReadCommand() As String
            Get
                ' This command carries no address or length, unlike the ERD commands of the memory
                ' blocks.
                Return "RDSX"
            End Get
        End Property

#End Region

        ''' <summary>
        ''' A reply of eight values ending in ";" splits into nine parts. Only the first eight are
        ''' used, and any extra parts are kept but ignored.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Each ";"-separated field of the status reply is kept as text. The properties below
            ' read fields 0 to 7 by position.
            Me.Data = DataString.Split(";"c)

            If Me.Data.Length < 8 Then
                ' Short replies are padded to eight fields, so the properties never index past the
                ' array.
                ReDim Preserve Me.Data(7)
            End If
        End Sub

        Public Sub New()

            ' Eight empty slots exist before the first read, so the properties can be read without
            ' an index error.
            ReDim Me.Data(7)

        End Sub

    End Class

    ''' <summary>
    ''' HM77TempAquire reuses HygroClip.DeviceTempAquire and replaces only the read command and the
    ''' write frame, both fixed at address 488 with 21 bytes.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class HM77TempAquire
        Inherits HygroClip.DeviceTempAquire

#Region "TempSensorPoti"

        Public Overrides Function GetData() As String()

            Dim Ret(0) As String

            ' The frame must cover the same 21 bytes from 488 that ReadCommand reads, which is
            ' offsets 0 to 20 of Data.
            Ret(0) = "0;488;"
            Dim Index As Integer

            ' Indexes 0 to 20 are 21 values, so Data must hold at least 21 bytes.
            For Index = 0 To 20
                Ret(0) &= Format(Data(Index), "000") & ";"
            Next

            Return Ret

        End Function

        <System.ComponentModel.Browsable(False)> _
        Public Overrides ReadOnly Property ReadCommand() As String
            Get
                ' The address and length are literals both here and in GetData, so the two places
                ' have to change together.
                Return "ERD 0;488;021;"
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' DeviceTest carries one test request: the number from eTest, a text Parameter, the Result
    ''' array, and a TestDelay derived from the number. Test and TestNumber are two views of the
    ''' same field.
    ''' </summary>
    Public Class DeviceTest
        Implements ITestCommand


#Region "   Enumerations"

        ''' <summary>
        ''' Numbers between the members, such as 2, 9, 11, 13, 19 and 24 to 39, have no name, and
        ''' EnableHCC stands apart at 40.
        ''' </summary>
        Public Enum eTest As Integer
            ReadAD7709 = 0

            Reset = 1

            'symbolic name only
            ReadADC = 3
            SetDAC1 = 4
            SetDAC2 = 5
            InitDAC = 6
            SensorCheckTemp = 7
            SetHeater = 8

            ReadRohWerte = 10
            'ReadRohWerte in old software
            TestMode = 12
            'only prototype ?
            EraseEeprom = 14
            EnableWriteProtection = 15
            SensorCheck = 16
            'Feucht / Temp
            SensorClean = 17
            SoftwareInit = 18

            SetEndstufe = 20
            CalcRefValue = 21
            ReadStatusValues = 22
            SetHeatingDifference = 23

            EnableHCC = 40
        End Enum

#End Region

#Region "   Members"

        ''' <summary>
        ''' The default is 0, ReadAD7709, which TestDelay maps to 400.
        ''' </summary>
        Private m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult As String()

#End Region

#Region "   Properties"

        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' Every test waits 400 unless listed below. Reset waits 0, and the sensor check
                ' and reference calculation wait longest, at 25000.
                Dim delay As Integer = 400

                If Me.m_TestNumber = eTest.Reset Then
                    delay = 0
                End If
                If Me.m_TestNumber = eTest.EraseEeprom Then
                    ' Each If compares the same field, so at most one of them changes the delay
                    ' and their order does not matter.
                    delay = 4000
                End If
                If Me.m_TestNumber = eTest.SensorCheckTemp Then
                    delay = 3000
                End If
                If Me.m_TestNumber = eTest.SensorCheck Then
                    delay = 25000
                End If
                If Me.m_TestNumber = eTest.CalcRefValue Then
                    delay = 25000
                End If

                If Me.m_TestNumber = eTest.SensorClean Then
                    delay = 2500
                End If
                If Me.m_TestNumber = eTest.ReadStatusValues Then
                    delay = 2500
                End If

                Return delay
            End Get
        End Property

        Public Property Test() As eTest
            Get
                ' This returns the shared field as eTest. A number set through TestNumber that has
                ' no member shows as that number.
                Return Me.m_TestNumber
            End Get
            Set(ByVal Value As eTest)
                Me.m_TestNumber = Value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                ' Test and TestNumber share one field. An integer with no matching eTest member is
                ' stored as given.
                Return Me.m_TestNumber
            End Get
            Set(ByVal Value As Integer)
                Me.m_TestNumber = Value
            End Set
        End Property

        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return Me.m_Parameter
            End Get
            Set(ByVal Value As String)
                Me.m_Parameter = Value
            End Set
        End Property

        ''' <summary>
        ''' The array is stored and returned by reference, so the caller and this object share it.
        ''' </summary>
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return Me.m_TestResult
            End Get
            Set(ByVal Value As String())
                Me.m_TestResult = Value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' DeviceTimeInfo has only a write side. WriteCommand names one TID command, and GetData
    ''' supplies the single payload holding Time as seconds since the base date.
    ''' </summary>
    <Serializable()> _
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceTimeInfo
        Implements IWriteProperty

#Region "   Properties"

        <System.ComponentModel.Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' The clock is set with the single TID command. GetData supplies its one payload.
                Return New String() {"TID"}
            End Get
        End Property

        ''' <summary>
        ''' This field backs Time. Either constructor sets it, and GetData is the only reader in
        ''' this class.
        ''' </summary>
        Private m_Time As Date
        Public Property Time() As Date
            Get
                Return Me.m_Time
            End Get
            Set(ByVal Value As Date)
                Me.m_Time = Value
            End Set
        End Property

        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Ret(0) As String
            Dim Data As UInt32

            ' The payload is seconds since 1/1/2000 as 10 digits. For example, 2000-01-02 00:00 is
            ' sent as "0000086400;". A time before 2000 makes CUInt throw.
            Data = CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Me.m_Time))
            ' Ten digits cover every UInt32, the largest being 4294967295, so the payload always
            ' has exactly ten digits plus a semicolon.
            Ret(0) = Format(Data, "0000000000") & ";"
            Return Ret

        End Function

#End Region

        Public Sub New()
            ' Now is local time, so the default sets the device to the computer's local clock.
            Me.m_Time = Now
        End Sub

        ''' <summary>
        ''' This overload sends a chosen time, while the default constructor takes the computer's
        ''' current local time.
        ''' </summary>
        Public Sub New(ByVal userTime As Date)
            Me.m_Time = userTime
        End Sub

    End Class

#End Region

End Class
