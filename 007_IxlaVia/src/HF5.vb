' Models one HF5 device as byte images of its address ranges, each held by a nested class whose
' properties read and write fixed offsets in a private Data array. A range is loaded by sending
' its ReadCommand, an "ERD 0;address;length;" request, and passing the semicolon-separated decimal
' reply to SetData. It is saved by issuing the WriteCommand entries with the GetData strings of
' the same index; every writable class here returns both arrays with equal length. Each data
' string starts with "0;" and an address, followed by up to 27 byte values formatted as three
' digits and closed by ";". The MFG range starts at address 0, the settings at 42 and the
' calibration table at 200, while language texts are written from 512. Status info is parsed from
' a text reply rather than bytes, and the test class only carries a test number, parameter and
' result.
Option Explicit On
Imports Microsoft.VisualBasic

''' <summary>
''' Holds one instance of each region class, created by InitProperties in every constructor, so the
''' region properties are set right after construction until a caller replaces them. Each of the
''' three constructors passes 1 as the last base-constructor argument; the parameterless one uses a
''' space as device ID.
''' </summary>
Public Class HF5
    Inherits DeviceBase

    Private m_Properties As DeviceProperties
    ''' <summary>
    ''' Browsable(False) hides the region from a PropertyGrid showing the HF5 object itself; the
    ''' region classes carry ExpandableObjectConverter so they expand when shown as a property
    ''' elsewhere.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Property Properties() As DeviceProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal Value As DeviceProperties)
            m_Properties = Value
        End Set
    End Property

    Private m_MFG As DeviceMFG
    <ComponentModel.Browsable(False)> _
    Public Property MFG() As DeviceMFG
        Get
            Return m_MFG
        End Get
        Set(ByVal Value As DeviceMFG)
            m_MFG = Value
        End Set
    End Property

    Private m_CalibrationData As DeviceCalibrationData
    <ComponentModel.Browsable(False)> _
    Public Property CalibrationData() As DeviceCalibrationData
        Get
            Return m_CalibrationData
        End Get
        Set(ByVal Value As DeviceCalibrationData)
            m_CalibrationData = Value
        End Set
    End Property
    Private m_StatusInfo As DeviceStatusInfo
    <ComponentModel.Browsable(False)> _
    Public Property StatusInfo() As DeviceStatusInfo
        Get
            Return m_StatusInfo
        End Get
        Set(ByVal Value As DeviceStatusInfo)
            m_StatusInfo = Value
        End Set
    End Property

    Private m_Language As LanguageData
    <ComponentModel.Browsable(False)> _
    Public Property Language() As LanguageData
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LanguageData)
            m_Language = Value
        End Set
    End Property

    Private m_TestData As DeviceTest
    <ComponentModel.Browsable(False)> _
    Public Property TestData() As DeviceTest
        Get
            Return m_TestData
        End Get
        Set(ByVal Value As DeviceTest)
            m_TestData = Value
        End Set
    End Property

    ''' <summary>
    ''' Chains to DeviceBase first, then builds the region objects; a subclass or caller must not
    ''' touch the regions before InitProperties has run.
    ''' </summary>
    Public Sub New()
        MyBase.New(" "c, 1)
        InitProperties()
    End Sub
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
        InitProperties()
    End Sub
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID, 1)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Every region starts from fresh zero-filled buffers, and the region constructors seed their
    ''' text slots; calling this again would throw away any data already read from the device.
    ''' </summary>
    Private Sub InitProperties()
        m_Properties = New DeviceProperties
        m_MFG = New DeviceMFG
        m_CalibrationData = New DeviceCalibrationData
        m_StatusInfo = New DeviceStatusInfo
        m_Language = New LanguageData
        m_TestData = New DeviceTest
    End Sub

#Region "Calibration"
    ''' <summary>
    ''' Holds the 50-byte calibration table read from address 200 together with four adjust fields
    ''' (DACNumber, Endstufe, MesswertUnten, MesswertOben) that live only in this object and never
    ''' reach Data. CalcDACAdjust uses those fields to pick one low/high pair, extrapolate it to the
    ''' full range and store it back into Data, which GetData then sends.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceCalibrationData
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Byte offsets into Data, each for a 2-byte value, so consecutive members step by 2; for
        ''' example Out2_5_High at 16 spans bytes 16 and 17. Bytes 38 to 49 have no member here but
        ''' are still read and written back unchanged.
        ''' </summary>
        Enum eAdr
            ADCRef = 0
            Out1_1_Low = 2
            Out1_1_High = 4
            Out2_1_Low = 6
            Out2_1_High = 8
            Out1_5_Low = 10
            Out1_5_High = 12
            Out2_5_Low = 14
            Out2_5_High = 16
            Out1_10_Low = 18
            Out1_10_High = 20
            Out2_10_Low = 22
            Out2_10_High = 24
            Out1_20_Low = 26
            Out1_20_High = 28
            Out2_20_Low = 30
            Out2_20_High = 32
            Load1Komp = 34
            Load2Komp = 36
        End Enum
        ''' <summary>
        ''' The order is load-bearing: CalcDACAdjust indexes its range and offset arrays with this
        ''' value, so positions 0..4 must stay aligned with those five-entry arrays. Zweileiter
        ''' shares the 20 mA table slots in all four get/set methods.
        ''' </summary>
        Enum eEndstufe
            Endstufe_1V
            Endstufe_5V
            Endstufe_10V
            Endstufe_20mA
            Zweileiter
        End Enum

        ''' <summary>
        ''' ADDRESS is the device start address of this table and LENGTH its size in bytes; together
        ''' they build the ERD request and the second write address.
        ''' </summary>
        Protected Const ADDRESS As Integer = 200
        Protected Const LENGTH As Integer = 50
        ''' <summary>
        ''' Data holds indexes 0 to 49, one byte per device address from 200 to 249.
        ''' </summary>
        Protected Data(LENGTH - 1) As Byte

        Private m_DACNummer As Integer
        Private m_Endstufe As eEndstufe
        Private m_MesswertUnten As Single
        Private m_MesswertOben As Single

        <ComponentModel.Category("ADC")> _
        Public Property ADCReference() As UShort
            Get
                ' BitConverter uses host byte order, little-endian on common platforms:
                ' Data(0)=&H10 and Data(1)=&H27 give &H2710, which is 10000.
                Return BitConverter.ToUInt16(Data, eAdr.ADCRef)
            End Get
            Set(ByVal Value As UShort)
                ' GetBytes yields exactly two bytes for a UShort, and Array.Copy places both at
                ' the offset so the pair is replaced as a unit.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ADCRef, 2)
            End Set
        End Property

        <ComponentModel.Category("DAC")> _
        Public Property Out1_1V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_1_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_1_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_1V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_1_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_1_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_1V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_1_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_1_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_1V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_1_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_1_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_5V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_5_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_5_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_5V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_5_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_5_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_5V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_5_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_5_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_5V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_5_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_5_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_10V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_10_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_10_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_10V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_10_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_10_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_10V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_10_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_10_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_10V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_10_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_10_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_20mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_20_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_20_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out1_20mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_20_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1_20_High, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_20mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_20_Low)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_20_Low, 2)
            End Set
        End Property
        <ComponentModel.Category("DAC")> _
        Public Property Out2_20mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_20_High)
            End Get
            Set(ByVal Value As UShort)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2_20_High, 2)
            End Set
        End Property
        <ComponentModel.Category("Load")> _
        Public Property Load1Factor() As Short
            Get
                ' Read as signed Int16, unlike the unsigned DAC entries, so bytes &HFF,&HFF give
                ' -1 rather than 65535.
                Return BitConverter.ToInt16(Data, eAdr.Load1Komp)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Load1Komp, 2)
            End Set
        End Property
        ''' <summary>
        ''' Not stored in Data. The value 0 selects the Out1 entries and Load1Factor; any other
        ''' value, not just 1, selects the Out2 entries and Load2Factor.
        ''' </summary>
        <ComponentModel.Category("Adjust")> _
        Public Property DACNumber() As Integer
            Get
                Return Me.m_DACNummer
            End Get
            Set(ByVal Value As Integer)
                Me.m_DACNummer = Value
            End Set
        End Property
        ''' <summary>
        ''' Also kept only in this object; it chooses which stage's low/high pair the Get/Set
        ''' methods address and which range entry CalcDACAdjust uses.
        ''' </summary>
        <ComponentModel.Category("Adjust")> _
        Public Property Endstufe() As eEndstufe
            Get
                Return Me.m_Endstufe
            End Get
            Set(ByVal Value As eEndstufe)
                Me.m_Endstufe = Value
            End Set
        End Property
        ''' <summary>
        ''' The value measured at the current low point; together with MesswertOben it forms the
        ''' measured span used by CalcDACAdjust, on the same scale as that method's range table
        ''' (1000 for the first stage up to 20000 for the last).
        ''' </summary>
        <ComponentModel.Category("Adjust")> _
        Public Property MesswertUnten() As Single
            Get
                Return Me.m_MesswertUnten
            End Get
            Set(ByVal Value As Single)
                Me.m_MesswertUnten = Value
            End Set
        End Property
        <ComponentModel.Category("Adjust")> _
        Public Property MesswertOben() As Single
            Get
                Return Me.m_MesswertOben
            End Get
            Set(ByVal Value As Single)
                Me.m_MesswertOben = Value
            End Set
        End Property
        <ComponentModel.Category("Load")> _
        Public Property Load2Factor() As Short
            Get
                ' Same signed two-byte layout as Load1Factor, at offset 36.
                Return BitConverter.ToInt16(Data, eAdr.Load2Komp)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Load2Komp, 2)
            End Set
        End Property
#Region "Communication"
        Public Overridable ReadOnly Property ReadCommand() As String
            Get
                ' With ADDRESS 200 and LENGTH 50 this yields "ERD 0;200;050;", requesting the
                ' whole table at once.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property

        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' The three entries pair with the three GetData strings: two EWR writes cover
                ' bytes 0..26 and 27..49, and TST carries the parameter string "18;".
                Dim s() As String = {"EWR", "EWR", "TST"}       ' 2 EWRs sind zum schreiben nötig
                Return s
            End Get
        End Property

        ''' <summary>
        ''' The reply is split on ";" and the last element is skipped because a trailing separator
        ''' leaves an empty string: "16;39;" splits into {"16","39",""} and fills Data(0) and
        ''' Data(1). CByte throws on text that is not a number or on values above 255, and more than
        ''' 50 values runs past the array; either error is passed to
        ''' Communication.ExceptionHandling, and bytes stored before it stay in Data. DataString is
        ''' not modified despite ByRef.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData

            Dim s() As String

            Try
                s = DataString.Split(";")

                For i = 0 To s.Length - 2
                    Me.Data(i) = CByte(s(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Splits the 50 bytes into one 27-byte and one 23-byte chunk, each prefixed with its own
        ''' start address, and appends the TST parameter as the third entry to match WriteCommand.
        ''' </summary>
        Public Overridable Function GetData() As String() Implements IWriteProperty.GetData
            Dim s(2) As String
            Dim i As Integer

            ' First chunk header "0;200;" followed by Data(0) to Data(26), each formatted to three
            ' digits, so a byte 5 becomes "005;".
            s(0) = "0;" & Format(ADDRESS, "000") & ";"
            For i = 0 To 26
                s(0) = s(0) & Format(Me.Data(i), "000") & ";"
            Next

            ' 50 + 200 - 23 = 227, which equals 200 + 27, the device address of Data(27) where the
            ' second chunk begins.
            s(1) = "0;" & Format(LENGTH + ADDRESS - 23, "000") & ";"
            For i = 27 To 49
                s(1) = s(1) & Format(Me.Data(i), "000") & ";"
            Next

            ' Third entry, paired with the TST command of WriteCommand.
            s(2) = "18;"
            Return s
        End Function
#End Region

#Region "Calculation"
        ''' <summary>
        ''' Returns the stored low DAC value of the selected DAC and stage. The If tests are
        ''' independent, but Endstufe holds one value so at most one matches; a value outside the
        ''' enum matches none and the function returns its default 0. Zweileiter reads the 20 mA
        ''' slot. The UShort widens to Integer without loss.
        ''' </summary>
        Public Function GetLowValue() As Integer
            If Me.m_DACNummer = 0 Then
                'DAC 1
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    GetLowValue = Out1_1V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    GetLowValue = Out1_5V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    GetLowValue = Out1_10V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    GetLowValue = Out1_20mA_Low
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    GetLowValue = Out1_20mA_Low
                End If
            Else
                'DAC 2
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    GetLowValue = Out2_1V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    GetLowValue = Out2_5V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    GetLowValue = Out2_10V_Low
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    GetLowValue = Out2_20mA_Low
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    GetLowValue = Out2_20mA_Low
                End If
            End If
        End Function

        ''' <summary>
        ''' Mirror of GetLowValue for the high entries, with the same DAC choice, shared 20 mA slot
        ''' for Zweileiter and default 0 for an unmatched stage.
        ''' </summary>
        Public Function GetHighValue() As Integer
            If Me.m_DACNummer = 0 Then
                'DAC 1
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    GetHighValue = Out1_1V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    GetHighValue = Out1_5V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    GetHighValue = Out1_10V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    GetHighValue = Out1_20mA_High
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    GetHighValue = Out1_20mA_High
                End If
            Else
                'DAC 2
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    GetHighValue = Out2_1V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    GetHighValue = Out2_5V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    GetHighValue = Out2_10V_High
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    GetHighValue = Out2_20mA_High
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    GetHighValue = Out2_20mA_High
                End If
            End If
        End Function

        ''' <summary>
        ''' Writes into the slot that GetLowValue reads for the same DACNumber and Endstufe. The
        ''' Integer is narrowed to UShort on assignment, so a value below 0 or above 65535 throws
        ''' OverflowException; CalcDACAdjust checks both bounds before calling.
        ''' </summary>
        Public Sub SetLowValue(ByVal lowValue As Integer)
            If Me.m_DACNummer = 0 Then
                'DAC 1
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    Out1_1V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    Out1_5V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    Out1_10V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    Out1_20mA_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    Out1_20mA_Low = lowValue
                End If
            Else
                'DAC 2
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    Out2_1V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    Out2_5V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    Out2_10V_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    Out2_20mA_Low = lowValue
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    Out2_20mA_Low = lowValue
                End If
            End If
        End Sub

        ''' <summary>
        ''' Counterpart of SetLowValue for the high slots, with the same narrowing to UShort and the
        ''' same slot choice.
        ''' </summary>
        Public Sub SetHighValue(ByVal highValue As Integer)
            If Me.m_DACNummer = 0 Then
                'DAC 1
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    Out1_1V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    Out1_5V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    Out1_10V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    Out1_20mA_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    Out1_20mA_High = highValue
                End If
            Else
                'DAC 2
                If Me.m_Endstufe = eEndstufe.Endstufe_1V Then
                    Out2_1V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_5V Then
                    Out2_5V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_10V Then
                    Out2_10V_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Endstufe_20mA Then
                    Out2_20mA_High = highValue
                End If
                If Me.m_Endstufe = eEndstufe.Zweileiter Then
                    Out2_20mA_High = highValue
                End If
            End If
        End Sub

        ''' <summary>
        ''' Only DACNumber decides the target; Endstufe plays no part. The Integer narrows to Short,
        ''' so values outside -32768..32767 throw OverflowException.
        ''' </summary>
        Public Sub SetLoadFactor(ByVal value As Integer)
            If Me.m_DACNummer = 0 Then
                Load1Factor = value
            Else
                Load2Factor = value
            End If
        End Sub

        ''' <summary>
        ''' Extends the stored low/high DAC pair of the selected DAC and stage from two measured
        ''' points to the full stage range and writes the new pair back only if both fit in
        ''' 0..65535. Returns False and leaves Data untouched when a bound is exceeded or any
        ''' exception occurs. Example for Endstufe_10V (range 10000, offset 0): low 1000, high 9000,
        ''' MesswertUnten 1000, MesswertOben 9000 give Faktor 1, new high 9000+1*(10000-9000)=10000,
        ''' new low 1000-1*(1000-0)=0, so 0 and 10000 are stored.
        ''' </summary>
        Public Function CalcDACAdjust() As Boolean
            Dim Faktor As Single    ' Korrekturwert für DAC
            Dim tmpHigh As Single
            Dim tmpLow As Single
            ' Full-scale targets per stage, indexed by Endstufe: 1000, 5000, 10000, 20000, and
            ' 20000 again for Zweileiter.
            Dim Messbereiche() As Single = New Single() {1000.0F, 5000.0F, 10000.0F, 20000.0F, 20000.0F}
            ' Low-end targets per stage; only Zweileiter, index 4, has a non-zero start of 4000.
            ' Its low value is extrapolated to 4000 instead of 0.
            Dim OffsetBereiche() As Single = New Single() {0F, 0F, 0F, 0F, 4000.0F}

            Try

                'Vereinbarungsgemäß kann der OffsetWert beim 20/4..20mA Bereich auch negativ werden
                CalcDACAdjust = True

                'Lesen der Messwerte aus der Tabelle
                tmpLow = GetLowValue()
                ' Both values come from the current table before anything is changed, so the
                ' function must run after the table has been read and the adjust fields set.
                tmpHigh = GetHighValue()

                ' DAC counts per measured unit: the difference of stored values divided by the
                ' measured span. Single division by zero raises no exception, so equal measured
                ' values give an infinite or NaN factor that flows into the checks below.
                Faktor = (tmpHigh - tmpLow) / (m_MesswertOben - m_MesswertUnten)
                ' Moves the high value from the measured upper point out to full scale: with
                ' Faktor 2, range 5000 and MesswertOben 4500, tmpHigh grows by 2*500=1000.
                tmpHigh = tmpHigh + Faktor * (Messbereiche(Me.Endstufe) - m_MesswertOben)
                ' Moves the low value from the measured lower point down to the stage offset: for
                ' Zweileiter with MesswertUnten 4200 and Faktor 2, tmpLow drops by
                ' 2*(4200-4000)=400.
                tmpLow = tmpLow - Faktor * (m_MesswertUnten - OffsetBereiche(Me.Endstufe))

                'Überlauf, falls der zu schreibende Wert größer als 65535 ist
                If tmpHigh > 65535 Then CalcDACAdjust = False

                'Überlauf, falls der zu schreibende Wert kleiner als 0 ist
                If tmpLow < 0 Then CalcDACAdjust = False

                ' Both values are written together or not at all. Single-to-Integer conversion
                ' rounds to the nearest whole number, halves to even, so 2500.5 is stored as 2500.
                If CalcDACAdjust Then

                    'Schreiben in Variable
                    SetLowValue(tmpLow)
                    SetHighValue(tmpHigh)

                End If
            Catch ex As OverflowException
                ' Raised when a value that passed the checks, such as NaN, cannot be converted to
                ' Integer in the setters; any other exception is reported the same way as False.
                CalcDACAdjust = False
            Catch ex As Exception
                CalcDACAdjust = False
            End Try
        End Function
#End Region
    End Class
#End Region


#Region "MFG-Settings"
    ''' <summary>
    ''' Holds the 42 MFG bytes read from address 0: bit flags, ID character, device type, key
    ''' assignments, name, hardware version, production date and ID, a factor and the serial number.
    ''' WriteMode decides whether GetData sends all bytes, only bytes 0..22, or only the 10
    ''' serial-number bytes.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Byte offsets into Data; multi-byte fields span up to the next member, e.g. MFG_Name
        ''' 8..19 (12 bytes), MFG_ProdDate 23..26 (4 bytes) and MFG_SerialNr 32..41 (10 bytes).
        ''' </summary>
        Enum eAdr
            MFG_Bits1 = 0
            MFG_Bits2 = 1
            MFG_ID = 2
            MFG_Device = 3
            MFG_Key1 = 4
            MFG_Key2 = 5
            MFG_Key3 = 6
            MFG_Key4 = 7
            MFG_Name = 8
            MFG_HWVersion = 20
            MFG_HWReserve1 = 21
            MFG_ProdDate = 23
            MFG_ProdID = 27
            MFG_ADCFactor = 28
            MFG_HWReserve2 = 30
            MFG_SerialNr = 32
        End Enum
        ''' <summary>
        ''' Values stored in the four key bytes; a byte outside 0..4 still reads back as that
        ''' number, since the getter casts without checking.
        ''' </summary>
        Enum eKeys
            KEY_NONE = 0
            KEY_MENU = 1
            KEY_UP = 2
            KEY_DOWN = 3
            KEY_ENTER = 4
        End Enum
        ''' <summary>
        ''' Chooses the part of Data sent back: WRITE_FILE_RELEVANT covers bytes 0..22, WRITE_ALL
        ''' bytes 0..41 in two chunks, WRITE_SERIALNUMBER bytes 32..41.
        ''' </summary>
        Enum eWriteMode
            WRITE_FILE_RELEVANT
            WRITE_ALL
            WRITE_SERIALNUMBER
        End Enum

        ''' <summary>
        ''' Upper bound 41 gives 42 bytes, matching the length 042 in ReadCommand.
        ''' </summary>
        Protected Data(41) As Byte
        ''' <summary>
        ''' Not part of Data; it starts as WRITE_FILE_RELEVANT (the enum's first value) and SetData
        ''' switches it to WRITE_ALL.
        ''' </summary>
        Private m_WriteMode As eWriteMode

        <ComponentModel.Category("Write-Settings")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                m_WriteMode = Value
            End Set
        End Property

        <ComponentModel.Category("MFG-Bits")> _
        Public Property DAC1Enable() As Boolean
            Get
                ' Returns True when bit value 1 of MFG_Bits1 is set; otherwise the getter ends
                ' without Return and yields the Boolean default False.
                If (Data(eAdr.MFG_Bits1) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Setting ORs the mask in; clearing ANDs with its complement (Not 1 =
                    ' ...11111110), so the other bits of the byte keep their values.
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 1
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 1)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
        Public Property DAC2Enable() As Boolean
            Get
                ' Same pattern with mask 2; the flags below use 4, 8, 16, 32 and 64, while bit 128
                ' of MFG_Bits1 and all of MFG_Bits2 have no property and are only carried through
                ' reads and writes.
                If (Data(eAdr.MFG_Bits1) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 2
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 2)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
         Public Property IsCurrentLoop() As Boolean
            Get
                If (Data(eAdr.MFG_Bits1) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 4
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 4)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
        Public Property BatteryMeasure() As Boolean
            Get
                If (Data(eAdr.MFG_Bits1) And 8) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 8
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 8)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
        Public Property BackLight() As Boolean
            Get
                If (Data(eAdr.MFG_Bits1) And 16) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 16
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 16)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
        Public Property DisplayUpsideDown() As Boolean
            Get
                If (Data(eAdr.MFG_Bits1) And 32) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 32
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 32)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG-Bits")> _
         Public Property EndstufeChangeable() As Boolean
            Get
                If (Data(eAdr.MFG_Bits1) And 64) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 64
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And (Not 64)
                End If
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' Chr maps the stored byte to a character, so 65 reads as "A".
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal Value As Char)
                ' Asc returns the character's code in the current ANSI code page; assigning it to
                ' the Byte throws OverflowException if the code does not fit.
                Data(eAdr.MFG_ID) = Asc(Value)
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' Ten ASCII bytes at offset 32; Trim removes surrounding spaces only, so the
                ' leading zeros added by the setter remain.
                Return Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.MFG_SerialNr, 10).Trim
            End Get
            Set(ByVal Value As String)
                ' PadLeft fills with "0" to ten characters, so "1234" is stored as "0000001234";
                ' GetBytes copies only the first ten characters, so longer input is cut.
                Value = Value.PadLeft(10, "0")
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 10, Data, eAdr.MFG_SerialNr)
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' Twelve ASCII bytes at offset 8, trimmed of spaces on read.
                Return Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal Value As String)
                ' Pads on the right with spaces to 12 characters, and only the first 12 are
                ' copied, so longer names are cut.
                Value = Value.PadRight(12)
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 12, Data, eAdr.MFG_Name)
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property ProdDate() As Date
            Get
                ' A 4-byte unsigned count of 5-second units after the fixed epoch given as a tick
                ' count.
                Dim tmp As UInt32 = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)  'Zeit seit 2007 in 5 SekundenEinheiten
                ' The count is widened to Long before multiplying so large counts do not overflow:
                ' 12 units become 60 seconds after the epoch.
                Return New DateTime(633032064000000000).AddSeconds(CType(tmp, Long) * 5)
            End Get
            Set(ByVal Value As Date)
                ' Whole seconds since the epoch are divided with integer division, so 14 seconds
                ' store 2 units and read back as 10 seconds. A date before the epoch gives a
                ' negative count and the UInt32 conversion throws OverflowException, which this
                ' setter does not catch.
                Dim tmpDateItem As UInt32 = CType(DateDiff(DateInterval.Second, New DateTime(633032064000000000), Value) \ 5, UInt32)

                Array.Copy(BitConverter.GetBytes(tmpDateItem), 0, Data, eAdr.MFG_ProdDate, 4)
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                Return Data(eAdr.MFG_ProdID)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_ProdID) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' Combines ProdID with the production time in seconds since the epoch, padded to
                ' ten digits: ProdID 3 and a stored count of 100 give "3-0000000500". Because
                ' ProdDate is a 5-second multiple, the seconds part is always divisible by 5.
                Return Me.ProdID & "-" & Format(DateDiff(DateInterval.Second, New DateTime(633032064000000000), Me.ProdDate), "0000000000")
            End Get
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                Return Data(eAdr.MFG_Device)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_Device) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property KeyP30P31() As eKeys
            Get
                ' The byte is returned as eKeys without a range check; the setter stores the
                ' enum's numeric value into the byte.
                Return Data(eAdr.MFG_Key1)
            End Get
            Set(ByVal Value As eKeys)
                Data(eAdr.MFG_Key1) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property KeyP30() As eKeys
            Get
                Return Data(eAdr.MFG_Key2)
            End Get
            Set(ByVal Value As eKeys)
                Data(eAdr.MFG_Key2) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property KeyP31() As eKeys
            Get
                Return Data(eAdr.MFG_Key3)
            End Get
            Set(ByVal Value As eKeys)
                Data(eAdr.MFG_Key3) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property KeyP32() As eKeys
            Get
                Return Data(eAdr.MFG_Key4)
            End Get
            Set(ByVal Value As eKeys)
                Data(eAdr.MFG_Key4) = Value
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property UBattFactor() As Short
            Get
                ' Signed two-byte value at offsets 28..29 in host byte order.
                Return BitConverter.ToInt16(Data, eAdr.MFG_ADCFactor)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.MFG_ADCFactor, 2)
            End Set
        End Property
        <ComponentModel.Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                Return Data(eAdr.MFG_HWVersion)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_HWVersion) = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept only in this object; SetData and GetData never touch it.
        ''' </summary>
        Private m_FileVersion As String
        <ComponentModel.Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

#Region "Communication"
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Requests 42 bytes from address 0, the whole MFG range.
                Return "ERD 0;000;042;"
            End Get
        End Property
        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Starts with one EWR and grows to two only in WRITE_ALL mode, matching the number
                ' of strings GetData builds for the same mode.
                Dim s() As String
                ReDim s(0)
                If m_WriteMode = eWriteMode.WRITE_ALL Then
                    ReDim s(1)
                End If

                For i As Integer = 0 To s.Length - 1
                    s(i) = "EWR"
                Next
                Return s
            End Get
        End Property

        ''' <summary>
        ''' Same parsing as the calibration table: the trailing empty element is skipped, and bad or
        ''' too many values are reported while earlier bytes stay stored.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData

            Dim s() As String
            Try
                s = DataString.Split(";")
                ' Runs before parsing, so even a failed parse leaves the object in WRITE_ALL mode
                ' and a later write sends all 42 bytes.
                m_WriteMode = eWriteMode.WRITE_ALL      'Writemode setzen, da nach dem Lesen ja wohl immer zurückgeschrieben wird

                For i = 0 To s.Length - 2
                    Me.Data(i) = CByte(s(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Builds the write strings for the current WriteMode; each chunk header holds the device
        ''' address of its first byte, which equals its Data index since this range starts at
        ''' address 0.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim Adr As Integer
            Dim s(1) As String
            Try
                If m_WriteMode = eWriteMode.WRITE_ALL Then
                    ' WRITE_ALL sends bytes 0..26 (27 values) and then 27..41 (15 values) under
                    ' header "0;027;".
                    s(0) = "0;000;"
                    For Adr = 0 To 26
                        s(0) = s(0) & Format(Me.Data(Adr), "000") & ";"
                    Next
                    s(1) = "0;027;"
                    For Adr = 27 To 41
                        s(1) = s(1) & Format(Me.Data(Adr), "000") & ";"
                    Next
                ElseIf m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT Then
                    ' WRITE_FILE_RELEVANT shrinks the array to one entry covering bytes 0..22:
                    ' flags, ID, device type, keys, name, hardware version and the two bytes after
                    ' it, leaving production data and the serial number on the device untouched.
                    ReDim s(0)
                    s(0) = "0;000;"
                    For Adr = 0 To 22
                        s(0) = s(0) & Format(Me.Data(Adr), "000") & ";"
                    Next
                ElseIf m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                    ' WRITE_SERIALNUMBER sends only the ten serial bytes starting at address 32.
                    ReDim s(0)
                    s(0) = "0;032;"
                    For Adr = eAdr.MFG_SerialNr To 41
                        s(0) = s(0) & Format(Me.Data(Adr), "000") & ";"
                    Next
                End If

                Return s

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function
#End Region
        ''' <summary>
        ''' Seeds the text slots so a fresh object holds spaces in the name; the serial number
        ''' becomes "00????????" after zero padding.
        ''' </summary>
        Public Sub New()
            Me.SerialNumber = "????????"
            Me.DeviceName = Space(12)
        End Sub
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Holds the 143-byte settings image read from address 42: display and alarm flags, units,
    ''' texts, output ranges, alarm limits, pressure constant, the FDA and update stamps, lock
    ''' status and password. In WRITE_PROPERTIES mode GetData sends the first 135 bytes in 26-byte
    ''' chunks followed by a TST entry; in WRITE_UPDATE_FDA mode it sends only the last 8 bytes, the
    ''' update date and ID.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceProperties
        Implements IReadProperty
        Implements IWriteProperty
        ''' <summary>
        ''' Byte offsets into Data. Members without a value continue from the previous one plus 1,
        ''' so UnitHumiString is 3, Description 13, FixValue1 26, Endstufe 35, Out1LowRange 38 and
        ''' Alarm1Lo 62; each field spans the bytes its property reads, e.g. Alarm1Lo 62..65.
        ''' </summary>
        Enum eAdr
            Bits1 = 0
            Bits2
            UnitHumi
            UnitHumiString
            UnitTemp = 5
            UnitPressure
            UnitEnthalpie
            UnitConc1
            UnitConc2
            LightTimeout
            LcdKontrast
            LCDBacklight
            Description
            Interval = 25
            FixValue1    'Hartkodierter Wert f.d. Kalibration
            FixValue2 = 30
            AutoPowerOff = 34
            Endstufe
            Out1Select
            Out1Reserve
            Out1LowRange
            Out1HighRange = 40
            Out2Select = 42
            Out2Reserve
            Out2LowRange
            Out2HighRange = 46
            Reserve3 = 48
            CalcSelect = 60
            AlarmEnable
            Alarm1Lo
            Alarm1Hi = 66
            Alarm1Hy = 70
            Alarm2Lo = 74
            Alarm2Hi = 78
            Alarm2Hy = 82
            Alarm3Lo = 86
            Alarm3Hi = 90
            Alarm3Hy = 94
            Pressure = 98
            ProbeDescription = 102
            FDADate = 114
            FDA_ID = 118
            Reserve4 = 122
            LockStatus = 126
            LockPassword = 127
            UpdateDate = 135
            Update_ID = 139
        End Enum
        Enum eBaudrate As Byte
            Baud19200 = 0
            Baud57600
        End Enum
        Enum ePowerOff As Integer
            Off = 0
            Delay1min
            Delay5min
            Delay15min
            Delay30min
            Delay45min
            Delay60min
        End Enum
        ''' <summary>
        ''' Zero-based here, unlike DeviceStatusInfo.eEndstufe, which starts at 1; the stored byte
        ''' follows this numbering.
        ''' </summary>
        Enum eEndstufe As Integer
            Endstufe0_1V
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum
        Enum eBacklight As Byte
            AllwaysOff
            AllwaysOn
            OnAfterKeyPress
        End Enum
        Enum eDataSelect As Byte
            Unused
            Humi
            Temp
            Calc
        End Enum
        Enum eCalculation As Byte
            CALC_NONE
            CALC_DEWPOINT_DP
            CALC_FROSTPOINT_FP
            CALC_WETBULB_Tw
            CALC_ENTHALPY_H
            CALC_VAPOR_CONC_Dv
            CALC_SPEC_HUMI_Q
            CALC_MIXING_RATIO_R
            CALC_CONC_AT_SAT_Dvs
            CALC_PARTIAL_PR_E
            CALC_SATURATION_PR_Ew
        End Enum
        Enum eUnit As Byte
            UNIT_NONE
            UNIT_HUMI
            UNIT_HUMI_AW
            UNIT_C
            UNIT_F
            UNIT_hPa
            UNIT_InHG
            UNIT_PSI
            UNIT_kJkg
            UNIT_BTUlb
            UNIT_gm3
            UNIT_grft3
            UNIT_gkg
            UNIT_grlb
            UNIT_USER = 100
        End Enum
        Enum eKey As Integer
            NONE
            MENU
            UP
            DOWN
            ENTER
        End Enum
        ''' <summary>
        ''' WRITE_PROPERTIES writes the main settings block, WRITE_UPDATE_FDA only the trailing
        ''' update date and ID.
        ''' </summary>
        Enum eWriteMode
            WRITE_PROPERTIES
            WRITE_UPDATE_FDA
        End Enum

        Private m_WriteMode As eWriteMode

        <ComponentModel.Category("Write-Settings")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                m_WriteMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ADDRESS is the device address of Data(0); READLENGTH covers the whole image, WRITELENGTH
        ''' the part sent in WRITE_PROPERTIES mode. Bytes 135..142 lie between the two lengths.
        ''' </summary>
        Protected Const ADDRESS As Integer = 42
        Protected Const READLENGTH As Integer = 143
        Protected Const WRITELENGTH As Integer = 135
        ''' <summary>
        ''' READLENGTH - 1 as upper bound gives exactly 143 bytes, the count SetData requires.
        ''' </summary>
        Protected Data(READLENGTH - 1) As Byte

        <ComponentModel.Category("Display")> _
        <ComponentModel.DisplayName("TrendEnable")> _
        Public Property TrendEnable() As Boolean
            Get
                ' Bit value 1 of Bits1; as in the other flag getters, a clear bit falls through to
                ' the default False.
                If (Data(eAdr.Bits1) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Setting ORs the mask in, clearing ANDs with its complement, so the seven
                    ' other flags of Bits1 are preserved.
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 1
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 1)
                End If
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        Public Property MenuEnable() As Boolean
            Get
                If (Data(eAdr.Bits1) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 2
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 2)
                End If
            End Set
        End Property
       <ComponentModel.Category("Display")> _
       Public Property ShowCalc() As Boolean
            Get
                If (Data(eAdr.Bits1) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 4
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 4)
                End If
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        Public Property ShowAccurate() As Boolean
            Get
                If (Data(eAdr.Bits1) And 8) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 8
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 8)
                End If
            End Set
        End Property
        <ComponentModel.Category("FixValue")> _
        Public Property FixValue1Enable() As Boolean
            Get
                If (Data(eAdr.Bits1) And 16) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 16
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 16)
                End If
            End Set
        End Property
         <ComponentModel.Category("FixValue")> _
         Public Property FixValue2Enable() As Boolean
            Get
                If (Data(eAdr.Bits1) And 32) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 32
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 32)
                End If
            End Set
        End Property
        <ComponentModel.Category("FixValue")> _
        <ComponentModel.Description("Ab FW Version 1.1")> _
        Public Property FixValueIfNoProbe() As Boolean
            Get
                If (Data(eAdr.Bits1) And 64) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 64
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 64)
                End If
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        <ComponentModel.Description("Ab FW Version 2.2")> _
        Public Property ShowSerialInStatusLine() As Boolean
            Get
                ' Bit value 128, the top bit of Bits1; all eight bits of this byte have a
                ' property.
                If (Data(eAdr.Bits1) And 128) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 128
                Else
                    Data(eAdr.Bits1) = Data(eAdr.Bits1) And (Not 128)
                End If
            End Set
        End Property

        <ComponentModel.Category("Device")> _
        Public Property UseHygroclipAlarm() As Boolean
            Get
                ' Bits2 holds only two flags here, values 1 and 2; its other bits are carried
                ' through reads and writes unchanged.
                If (Data(eAdr.Bits2) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits2) = Data(eAdr.Bits2) Or 1
                Else
                    Data(eAdr.Bits2) = Data(eAdr.Bits2) And (Not 1)
                End If
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property LoadCompensation() As Boolean
            Get
                If (Data(eAdr.Bits2) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.Bits2) = Data(eAdr.Bits2) Or 2
                Else
                    Data(eAdr.Bits2) = Data(eAdr.Bits2) And (Not 2)
                End If
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitHumi() As eUnit
            Get
                ' The byte is returned as eUnit without a range check; the setter stores the
                ' enum's numeric value.
                Return Data(eAdr.UnitHumi)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitHumi) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitHumiString() As String
            Get
                ' Two ASCII bytes at offsets 3 and 4, trimmed of spaces on read.
                Return Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.UnitHumiString, 2).Trim
            End Get
            Set(ByVal Value As String)
                ' Padded to two characters; only the first two are copied.
                Value = Value.PadRight(2)
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 2, Data, eAdr.UnitHumiString)
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitTemp() As eUnit
            Get
                Return Data(eAdr.UnitTemp)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitTemp) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitPressure() As eUnit
            Get
                Return Data(eAdr.UnitPressure)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitPressure) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitEnthalpy() As eUnit
            Get
                Return Data(eAdr.UnitEnthalpie)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitEnthalpie) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitConcentration1() As eUnit
            Get
                Return Data(eAdr.UnitConc1)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitConc1) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public Property UnitConcentration2() As eUnit
            Get
                Return Data(eAdr.UnitConc2)
            End Get
            Set(ByVal Value As eUnit)
                Data(eAdr.UnitConc2) = Value
            End Set
        End Property
        <ComponentModel.Category("Language")> _
        Public ReadOnly Property TempUnitString() As String
            Get
                ' Only UNIT_C and UNIT_F have a label; any other stored unit shows "?".
                If Me.UnitTemp = eUnit.UNIT_C Then
                    Return "°C"
                ElseIf Me.UnitTemp = eUnit.UNIT_F Then
                    Return "°F"
                Else
                    Return "?"
                End If
            End Get
        End Property
        <ComponentModel.Category("Language")> _
        Public ReadOnly Property PressureUnitString() As String
            Get
                ' Maps the three pressure units to labels and everything else to "?".
                If Me.UnitPressure = HF5.DeviceProperties.eUnit.UNIT_hPa Then
                    Return "hPa"
                ElseIf Me.UnitPressure = HF5.DeviceProperties.eUnit.UNIT_InHG Then
                    Return "Inch HG"
                ElseIf Me.UnitPressure = HF5.DeviceProperties.eUnit.UNIT_PSI Then
                    Return "PSI"
                Else
                    Return "?"
                End If
            End Get
        End Property
        <ComponentModel.Category("Language")> _
        Public ReadOnly Property CalcUnitString() As String
            Get
                ' Picks the label by the selected calculation: dew, frost and wet-bulb points use
                ' the temperature label, the two pressure results the pressure label,
                ' concentrations UnitConcentration1, specific humidity and mixing ratio
                ' UnitConcentration2. CALC_NONE and unknown values return an empty label, while a
                ' known calculation with an unknown unit returns "?".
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
                    If Me.UnitConcentration1 = HF5.DeviceProperties.eUnit.UNIT_gm3 Then
                        Return "g/m3"
                    ElseIf Me.UnitConcentration1 = HF5.DeviceProperties.eUnit.UNIT_grft3 Then
                        Return "gr/ft3"
                    Else
                        Return "?"
                    End If
                ElseIf Me.Calculation = eCalculation.CALC_SPEC_HUMI_Q Or Me.Calculation = eCalculation.CALC_MIXING_RATIO_R Then
                    If Me.UnitConcentration2 = HF5.DeviceProperties.eUnit.UNIT_gkg Then
                        Return "g/kg"
                    ElseIf Me.UnitConcentration2 = HF5.DeviceProperties.eUnit.UNIT_grlb Then
                        Return "gr/lb"
                    Else
                        Return "?"
                    End If
                Else
                    Return ""
                End If
            End Get
        End Property
        <ComponentModel.Category("Display")> _
        Public Property BackLightTimeout() As Byte
            Get
                Return Data(eAdr.LightTimeout)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LightTimeout) = Value
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        Public Property Kontrast() As Byte
            Get
                Return Data(eAdr.LcdKontrast)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.LcdKontrast) = Value
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        Public Property Backlight() As eBacklight
            Get
                Return Data(eAdr.LCDBacklight)
            End Get
            Set(ByVal Value As eBacklight)
                Data(eAdr.LCDBacklight) = Value
            End Set
        End Property
        <ComponentModel.Category("Device")> _
        Public Property Description() As String
            Get
                ' Twelve ASCII bytes at offsets 13..24, trimmed on read; the setter pads and cuts
                ' to 12 the same way as DeviceName.
                Return Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.Description, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 12, Data, eAdr.Description)
            End Set
        End Property
        <ComponentModel.Category("Display")> _
        Public Property MeasureIntervall() As Byte
            Get
                Return Data(eAdr.Interval)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.Interval) = Math.Min(Value, Byte.MaxValue)
            End Set
        End Property
        <ComponentModel.Category("FixValue")> _
        Public Property FixValue1() As Single
            Get
                ' Four bytes read as a Single in host byte order; the FixValue and alarm fields
                ' all use this layout.
                Return BitConverter.ToSingle(Data, eAdr.FixValue1)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue1, 4)
            End Set
        End Property
        <ComponentModel.Category("FixValue")> _
        Public Property FixValue2() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.FixValue2)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue2, 4)
            End Set
        End Property
        <ComponentModel.Category("Device")> _
        <ComponentModel.Description("Ab FW Version 2.3")> _
        Public Property AutoPowerOff() As ePowerOff
            Get
                Return Data(eAdr.AutoPowerOff)
            End Get
            Set(ByVal Value As ePowerOff)
                Data(eAdr.AutoPowerOff) = Value
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        <ComponentModel.Description("Ab FW Version 1.6")> _
        Public Property Endstufe() As eEndstufe
            Get
                ' The byte is returned as the zero-based eEndstufe without a range check.
                Return Data(eAdr.Endstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(eAdr.Endstufe) = Value
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out1Select() As eDataSelect
            Get
                Return Data(eAdr.Out1Select)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdr.Out1Select) = Value
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out1Low() As Short
            Get
                ' Signed 16-bit range limit at offsets 38..39; Out1Hi follows at 40..41, and Out2
                ' uses 44..47 after its select and reserve bytes.
                Return BitConverter.ToInt16(Data, eAdr.Out1LowRange)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1LowRange, 2)
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out1Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out1HighRange)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out1HighRange, 2)
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out2Select() As eDataSelect
            Get
                Return Data(eAdr.Out2Select)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdr.Out2Select) = Value
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out2Low() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out2LowRange)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2LowRange, 2)
            End Set
        End Property
        <ComponentModel.Category("Output")> _
        Public Property Out2Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdr.Out2HighRange)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Out2HighRange, 2)
            End Set
        End Property
        <ComponentModel.Category("Device")> _
        Public Property Calculation() As eCalculation
            Get
                ' Selects the calculated quantity, which CalcUnitString uses to pick its label.
                Return Data(eAdr.CalcSelect)
            End Get
            Set(ByVal Value As eCalculation)
                Data(eAdr.CalcSelect) = Value
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm1Enable() As Boolean
            Get
                ' AlarmEnable uses bit values 1, 2 and 4 for the three alarms; the same set/clear
                ' pattern as the display flags applies.
                If (Data(eAdr.AlarmEnable) And 1) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 1
                Else
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) And (Not 1)
                End If
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm2Enable() As Boolean
            Get
                If (Data(eAdr.AlarmEnable) And 2) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 2
                Else
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) And (Not 2)
                End If
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm3Enable() As Boolean
            Get
                If (Data(eAdr.AlarmEnable) And 4) > 0 Then Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 4
                Else
                    Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) And (Not 4)
                End If
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm1Low() As Single
            Get
                ' Each alarm has low, high and a third value, three consecutive Singles from
                ' offset 62 (alarm 1), 74 (alarm 2) and 86 (alarm 3).
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Lo, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm1Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hi, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm1Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm1Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hy, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm2Low() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Lo, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm2Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hi, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm2Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm2Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hy, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm3Low() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Lo)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Lo, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm3Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Hi)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hi, 4)
            End Set
        End Property
        <ComponentModel.Category("Alarm")> _
        Public Property Alarm3Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.Alarm3Hy)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hy, 4)
            End Set
        End Property
        <ComponentModel.Category("Device")> _
        Public Property PressureConst() As Single
            Get
                ' Single at offsets 98..101.
                Return BitConverter.ToSingle(Data, eAdr.Pressure)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Pressure, 4)
            End Set
        End Property
        <ComponentModel.Category("Device")> _
        Public Property ProbeDescription() As String
            Get
                ' Twelve ASCII bytes at offsets 102..113, padded and cut to 12 on write.
                Return Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.ProbeDescription, 12).Trim
            End Get
            Set(ByVal Value As String)
                Value = Value.PadRight(12)
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 12, Data, eAdr.ProbeDescription)
            End Set
        End Property

        <ComponentModel.Category("FDA")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property FDADate() As Date
            Get
                ' Same 5-second unit count as the MFG production date, but from a different epoch
                ' tick count.
                Dim tmp As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDADate)  'Zeit seit 1.1.2000 in 5 SekundenEinheiten
                ' A stored all-ones value is read as 0, so it shows as the epoch itself instead of
                ' a far future date.
                If tmp = &HFFFFFFFFUI Then tmp = 0
                Return New DateTime(630822816000000000).AddSeconds(CType(tmp, Long) * 5)
            End Get
            Set(ByVal Value As Date)
                ' Uses "/" instead of "\", so the quotient is a Double and CUInt rounds to
                ' nearest, halves to even: 7 seconds give 1.4 and store 1, 8 seconds give 1.6 and
                ' store 2. A date before the epoch throws OverflowException.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(630822816000000000), Value) / 5)), 0, Data, eAdr.FDADate, 4)   'Wird in Sekundeneinheiten übergeben
            End Set
        End Property
        <ComponentModel.Category("FDA")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property FDA_ID() As Integer
            Get
                ' Signed 32-bit value at offsets 118..121.
                Return BitConverter.ToInt32(Data, eAdr.FDA_ID)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_ID, 4)
            End Set
        End Property

        <ComponentModel.Category("FDA")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property UpdateDate() As Date
            Get
                ' Same encoding and all-ones rule as FDADate, at offsets 135..138; this field and
                ' Update_ID (139..142) form the 8 bytes written in WRITE_UPDATE_FDA mode.
                Dim tmp As UInt32 = BitConverter.ToUInt32(Data, eAdr.UpdateDate)  'Zeit seit 1.1.2000 in 5 SekundenEinheiten
                If tmp = &HFFFFFFFFUI Then tmp = 0
                Return New DateTime(630822816000000000).AddSeconds(CType(tmp, Long) * 5)
            End Get
            Set(ByVal Value As Date)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(630822816000000000), Value) / 5)), 0, Data, eAdr.UpdateDate, 4)   'Wird in Sekundeneinheiten übergeben
            End Set
        End Property
        <ComponentModel.Category("FDA")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property Update_ID() As Integer
            Get
                Return BitConverter.ToInt32(Data, eAdr.Update_ID)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Update_ID, 4)
            End Set
        End Property

        ''' <summary>
        ''' Kept only in this object; it takes no part in reading or writing device data.
        ''' </summary>
        Private m_FileVersion As String
        <ComponentModel.Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

        <ComponentModel.Category("Status")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property Protection() As Boolean
            Get
                ' Only the exact byte 1 counts as locked; any other value, including 255, reads as
                ' unlocked.
                If Data(eAdr.LockStatus) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.LockStatus) = 1
                Else
                    Data(eAdr.LockStatus) = 0
                End If
            End Set
        End Property
        <ComponentModel.Category("Status")> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property Password() As String
            Get
                ' Eight ASCII bytes at offset 127. Null characters are trimmed first, and spaces
                ' are trimmed only when something is left, so a padded password reads back without
                ' its padding.
                Password = Text.ASCIIEncoding.ASCII.GetString(Data, eAdr.LockPassword, 8).Trim(CChar(vbNullChar))
                If Password > "" Then
                    Password = Password.Trim
                End If
            End Get
            Set(ByVal Value As String)
                ' Padded with spaces to eight characters; only the first eight are copied, so
                ' longer input is cut.
                Value = Value.PadRight(8)
                Text.ASCIIEncoding.ASCII.GetBytes(Value, 0, 8, Data, eAdr.LockPassword)
            End Set
        End Property

#Region "Communication"
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;042;143;", reading the whole image including the update stamp.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(READLENGTH, "000") & ";"
            End Get
        End Property
        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' WRITELENGTH \ 26 = 5, so the array has indexes 0..6: six EWRs for the six data
                ' chunks plus one slot for TST.
                Dim s((WRITELENGTH \ 26) + 1) As String       ' 6 EWRs sind zum schreiben nötig (höherer wert für TST)
                Dim i As Integer
                If m_WriteMode = eWriteMode.WRITE_PROPERTIES Then
                    For i = 0 To (WRITELENGTH \ 26)
                        s(i) = "EWR"
                    Next
                    ' After the loop i is 6, so the last slot becomes TST, matching the "18;" that
                    ' GetData puts at the same index.
                    s(i) = "TST"      'Den letzten EWR durch TST ersetzen um FDA_Date zu aktualisieren
                Else
                    ' WRITE_UPDATE_FDA needs a single EWR for its single chunk.
                    ReDim s(0)
                    s(0) = "EWR"
                End If

                Return s
            End Get
        End Property
        ''' <summary>
        ''' Accepts the reply only if it splits into exactly 144 parts, 143 values plus the empty
        ''' string after the trailing ";"; any other length is ignored silently and Data keeps its
        ''' old content. Val turns non-numeric text into 0, so only values above 255 or below 0
        ''' raise an exception here.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Dim s() As String
            Try
                s = DataString.Split(";")
                If s.Length = READLENGTH + 1 Then
                    For i = 0 To s.Length - 2
                        Me.Data(i) = CByte(Val(s(i)))
                    Next
                End If
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Splits the first 135 bytes into 26-byte chunks: i from 0 to 5 gives headers at addresses
        ''' 42, 68, 94, 120, 146 and 172, and the inner loop stops at WRITELENGTH, so the last chunk
        ''' carries only bytes 130..134.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim i, j As Integer
            Dim s((WRITELENGTH \ 26) + 1) As String
            Try
                If m_WriteMode = eWriteMode.WRITE_PROPERTIES Then
                    For i = 0 To WRITELENGTH \ 26
                        ' Four-digit address format, unlike the three-digit headers of the other
                        ' regions.
                        s(i) = "0;" & Format(ADDRESS + i * 26, "0000") & ";"
                        For j = 0 To 25
                            If 26 * i + j >= WRITELENGTH Then Exit For
                            s(i) = s(i) & Format(Me.Data(26 * i + j), "000") & ";"
                        Next
                    Next

                    'TST auslösen, um FDA_Date zu aktualisieren
                    s(i) = "18;"
                Else
                    ReDim s(0)
                    ' Address 42 + 135 = 177, followed by bytes 135..142: the update date and
                    ' update ID.
                    s(0) = "0;" & Format(ADDRESS + WRITELENGTH, "0000") & ";"
                    For i = WRITELENGTH To (READLENGTH - 1)
                        s(0) = s(0) & Format(Me.Data(i), "000") & ";"
                    Next
                End If

                Return s

            Catch ex As Exception
                ' The array built so far is still returned, with the entries not yet filled left
                ' as Nothing.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                Return s
            End Try
        End Function
#End Region
        ''' <summary>
        ''' Fills the text slots with spaces instead of zero bytes; all other bytes stay 0 until
        ''' SetData runs.
        ''' </summary>
        Public Sub New()
            Me.Description = Space(12)
            Me.ProbeDescription = Space(12)
            Me.UnitHumiString = Space(2)
        End Sub
    End Class
#End Region

#Region "Statusinfo"
    ''' <summary>
    ''' Holds the status reply of "RDSX" as a string array; each read-only property interprets one
    ''' position. SetData guarantees at least eight positions, so the getters can index 0 to 7
    ''' without a bounds error.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceStatusInfo
        Implements IReadProperty
        ''' <summary>
        ''' Status codes start at 1, unlike DeviceProperties.eEndstufe, which starts at 0.
        ''' </summary>
        Enum eEndstufe As Integer
            Endstufe_1V = 1
            Endstufe_5V
            Endstufe_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum
        Private Data() As String
#Region "Communication"
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "RDSX"
            End Get
        End Property
#End Region
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property BattVoltage() As Integer
            Get
                ' Val reads the leading number and ignores trailing text, so "3700mV" gives 3700;
                ' text without a number gives 0.
                Return Val(Data(0))
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property Display() As Boolean
            Get
                ' True only for the exact text "1"; anything else, including a padded Nothing
                ' entry, falls through to False.
                If Data(1) = "1" Then Return True
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property Endstufe() As String
            Get
                ' Starts as "?" and is replaced only when the numeric value matches one of the
                ' five codes, so "0", "6" or "?" all show "?".
                Endstufe = "?"
                If Val(Data(2)) = eEndstufe.Endstufe_1V Then Endstufe = "0..1V"
                If Val(Data(2)) = eEndstufe.Endstufe_5V Then Endstufe = "0..5V"
                If Val(Data(2)) = eEndstufe.Endstufe_10V Then Endstufe = "0..10V"
                If Val(Data(2)) = eEndstufe.Endstufe0_20mA Then Endstufe = "0..20mA"
                If Val(Data(2)) = eEndstufe.Endstufe4_20mA Then Endstufe = "4..20mA"
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property EndstufeEnable() As Integer
            Get
                Return CInt(Val(Data(3)))
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property Language() As String
            Get
                Return Data(4)
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property PowerupTime() As Byte
            Get
                ' CByte throws OverflowException if the value is above 255 or below 0.
                Return CByte(Val(Data(5)))
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property WriteProtect() As Boolean
            Get
                If Data(6) = "1" Then Return True Else Return False
            End Get
        End Property
        <ComponentModel.Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                Return Data(7)
            End Get
        End Property
        ''' <summary>
        ''' Keeps the split array as is and, if it has fewer than eight parts, extends it to eight
        ''' with ReDim Preserve; the new entries are Nothing, which Val reads as 0 and the "1"
        ''' comparisons treat as not equal.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Data = DataString.Split(";")
            If Data.Length < 8 Then
                ReDim Preserve Data(7)
            End If
        End Sub
        ''' <summary>
        ''' Defaults shown before the first read: numeric fields "0" and text fields "?".
        ''' </summary>
        Public Sub New()
            ReDim Data(7)
            Data(0) = "0"
            Data(1) = "0"
            Data(2) = "?"
            Data(3) = "0"
            Data(4) = "?"
            Data(5) = "0"
            Data(6) = "0"
            Data(7) = "?"
        End Sub
    End Class
#End Region

#Region "Test"
    ''' <summary>
    ''' Carries one test request and its outcome through ITestCommand: the test number, a free-form
    ''' parameter, the result lines and a delay value chosen by test number.
    ''' </summary>
    Public Class DeviceTest
        Implements ITestCommand
        Enum eTest As Integer
            Reset = 1
            EraseEeprom
            ReadADC
            SetDAC1
            SetDAC2
            InitDAC
            ReadPort3
            FastCharge = 9
            ProbePower = 11
            TestMode
            Backlight
            EnableWriteProtection = 15
            StromMessen = 17
            SoftwareInit
            Kontrast
            SetEndstufe
        End Enum
        Private m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult() As String

        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' Default delay is 400; Reset uses 0, EraseEeprom 4000 and StromMessen 3000. Each
                ' later If overrides the default for its test only.
                TestDelay = 400
                If m_TestNumber = eTest.Reset Then TestDelay = 0
                If m_TestNumber = eTest.EraseEeprom Then TestDelay = 4000
                If m_TestNumber = eTest.StromMessen Then TestDelay = 3000
            End Get
        End Property

        ''' <summary>
        ''' Test and TestNumber share m_TestNumber; this one exposes the enum for the property grid,
        ''' the other the raw Integer for the interface.
        ''' </summary>
        Public Property Test() As DeviceTest.eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal Value As DeviceTest.eTest)
                m_TestNumber = Value
            End Set
        End Property
        <ComponentModel.Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return m_TestNumber
            End Get
            Set(ByVal Value As Integer)
                ' Any Integer is accepted, including numbers with no enum member such as 8 or 10;
                ' TestDelay then uses the default.
                m_TestNumber = CType(Value, DeviceTest.eTest)
            End Set
        End Property

        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal Value As String)
                m_Parameter = Value
            End Set
        End Property

        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal Value() As String)
                m_TestResult = Value
            End Set
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Holds an 8-byte FDA date and ID image read from address 179, with the same 5-second date
    ''' encoding as DeviceProperties.FDADate.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceUpdateDate
        Implements IReadProperty
        Implements IWriteProperty
        ''' <summary>
        ''' Upper bound 8 gives nine bytes, but only indexes 0..7 are read by the properties and
        ''' sent by GetData.
        ''' </summary>
        Private Data(8) As Byte
        <ComponentModel.Category("Version")> _
        Public Property FDADate() As Date
            Get
                Dim tmp As UInt32 = BitConverter.ToUInt32(Data, 0)  'Zeit seit 1.1.2000 in 5 SekundenEinheiten
                ' An all-ones stored value reads as the epoch, as in DeviceProperties.
                If tmp = UInt32.MaxValue Then tmp = 0
                Return New DateTime(630822816000000000).AddSeconds(CType(tmp, Long) * 5)
            End Get
            Set(ByVal Value As Date)
                ' Rounds the seconds-divided-by-5 quotient to nearest, as in
                ' DeviceProperties.FDADate; a date before the epoch throws OverflowException.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(630822816000000000), Value) / 5)), 0, Data, 0, 4)   'Wird in Sekundeneinheiten übergeben
            End Set
        End Property
        <ComponentModel.Category("Version")> _
        Public Property FDA_ID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal Value As Integer)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
            End Set
        End Property
#Region "Communication"
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Requests 8 bytes from address 179.
                Return "ERD 0;179;008;"
            End Get
        End Property
        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim s() As String = {"EWR"}
                Return s
            End Get
        End Property
        ''' <summary>
        ''' The same parsing as the other regions: the trailing empty element is skipped; a ninth
        ''' value fills the spare byte, a tenth runs past the array and is reported.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Dim s() As String
            Try
                s = DataString.Split(";")
                For i = 0 To s.Length - 2
                    Me.Data(i) = CByte(s(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' One chunk at address 179 with bytes 0..7, paired with the single EWR of WriteCommand.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim i As Integer
            Dim s(0) As String
            s(0) = "0;179;"
            For i = 0 To 7
                s(0) = s(0) & Format(Me.Data(i), "000") & ";"
            Next
            Return s
        End Function
#End Region
    End Class

#Region "Language"
    ''' <summary>
    ''' Holds language texts and writes them as one byte image starting at device address 512: the
    ''' language name in 12 bytes, then each 21-character text, then each 10-character text, all as
    ''' space-padded ASCII. Nothing is read back, so the class implements only the write interface.
    ''' </summary>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))> _
    Public Class LanguageData
        Implements IWriteProperty
        <ComponentModel.Category("Info")> _
        Private m_Version As String
        <ComponentModel.Category("Info")> _
        Private m_Device As String
        <ComponentModel.Category("Info")> _
        Private m_Language As String
        <ComponentModel.Category("Data")> _
        Private m_Text21() As String
        ''' <summary>
        ''' 25 slots (upper bound 24); m_Text21 gets 16 slots in New. Either array can be replaced
        ''' through its property, and the buffer and chunk counts follow the new lengths.
        ''' </summary>
        <ComponentModel.Category("Data")> _
        Private m_Text10(24) As String
        Public Property Version() As String
            Get
                Return Me.m_Version
            End Get
            Set(ByVal Value As String)
                Me.m_Version = Value
            End Set
        End Property
        Public Property Device() As String
            Get
                Return Me.m_Device
            End Get
            Set(ByVal Value As String)
                Me.m_Device = Value
            End Set
        End Property
        Public Property Language() As String
            Get
                Return Me.m_Language
            End Get
            Set(ByVal Value As String)
                Me.m_Language = Value
            End Set
        End Property
        Public Property Text_21Chars() As String()
            Get
                Return Me.m_Text21
            End Get
            Set(ByVal Value() As String)
                Me.m_Text21 = Value
            End Set
        End Property
        Public Property Text_10Char() As String()
            Get
                Return Me.m_Text10
            End Get
            Set(ByVal Value() As String)
                Me.m_Text10 = Value
            End Set
        End Property
        Public Sub New()
            ' Sixteen 21-character slots by default.
            ReDim Me.m_Text21(15)
        End Sub
#Region "Communication"
        ''' <summary>
        ''' With the default 16 and 25 slots the buffer holds 12 + 336 + 250 = 598 bytes and is sent
        ''' as 23 chunks of 26 bytes at addresses 512, 538, up to 1084.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim i, j As Integer
            Dim tmpBuffer() As Byte             'Bytearray zum sammeln (nötig, da des öfteren 3 2-Bytewerte nebeneinander liegen)
            Dim tmpString As String             'String zum Füllen des Puffers und passend machen mit Padright
            Dim s() As String                   'String-Array, das die zum Senden erforderlichen Strings enthält

            'Puffer reservieren
            ReDim tmpBuffer((Me.m_Text21.Length * 21) + (Me.m_Text10.Length * 10) + 11 + 1 - 1)
            'Sendearray anlegen
            ReDim s(((tmpBuffer.Length - 1) \ 26))

            ' m_Language must be set first; a Nothing value makes PadRight throw, and this method
            ' catches nothing. Only the first 12 characters are copied, so a longer name is cut.
            tmpString = Me.m_Language.PadRight(21)
            'Puffer füllen
            Text.ASCIIEncoding.ASCII.GetBytes(tmpString, 0, 12, tmpBuffer, 0)

            For i = 0 To Me.m_Text21.Length - 1
                ' A Nothing slot is replaced by a single space in the stored array itself, so the
                ' caller's array sees the change after GetData.
                If m_Text21(i) Is Nothing Then m_Text21(i) = " "
                tmpString = m_Text21(i).PadRight(21)
                ' Each 21-character text starts at 12 + i * 21, e.g. slot 2 at byte 54; longer
                ' texts are cut to 21 characters.
                Text.ASCIIEncoding.ASCII.GetBytes(tmpString, 0, 21, tmpBuffer, 12 + (i * 21))
            Next

            For i = 0 To Me.m_Text10.Length - 1
                If m_Text10(i) Is Nothing Then m_Text10(i) = " "
                tmpString = Me.m_Text10(i).PadRight(10)
                ' The 10-character texts follow all 21-character slots: by default slot 0 starts
                ' at 336 + 12 = 348 and slot 24 at 588.
                Text.ASCIIEncoding.ASCII.GetBytes(tmpString, 0, 10, tmpBuffer, (Me.m_Text21.Length * 21) + 12 + (i * 10))
            Next

            'Stringarray mit Bytes füllen
            For i = 0 To s.Length - 1
                ' Each chunk header holds the device address of its first byte, 512 plus 26 per
                ' chunk, formatted to four digits.
                s(i) = "0;" & Format(i * 26 + 512, "0000") & ";"
                For j = 0 To 25
                    ' Stops at the buffer end, so a last chunk shorter than 26 bytes is sent with
                    ' fewer values; with the default sizes it is exactly 26.
                    If 26 * i + j >= tmpBuffer.Length Then Exit For
                    s(i) = s(i) & Format(tmpBuffer(26 * i + j), "000") & ";"
                Next
            Next
            Return s
        End Function
        <ComponentModel.Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim i As Integer
                ' Computes (sum + 11) \ 26 as the upper bound, the same count GetData derives from
                ' the buffer length, so every data chunk gets one EWR.
                Dim s((((Me.m_Text21.Length * 21) + (Me.m_Text10.Length * 10) + 11) \ 26)) As String
                For i = 0 To s.Length - 1
                    s(i) = "EWR"
                Next
                Return s
            End Get
        End Property
#End Region
    End Class
#End Region

End Class
