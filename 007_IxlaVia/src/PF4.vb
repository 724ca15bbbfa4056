' Models a PF4 device's settings as byte images that mirror regions of its memory, and converts
' them to and from the semicolon-separated decimal text exchanged with the device. The PF4
' constructors create one object per region (general properties, MFG, calibration, language texts,
' test command, status and FDA data) and set two inherited flash addresses. Each image class keeps
' a Protected Data byte array, and its typed properties read and write fixed offsets in that array
' through BitConverter, ASCIIEncoding or bit masks, so editing a property only changes the array.
' SetData fills the array from a reply string. GetData cuts the array into blocks that begin with
' "0;" and a start address, and WriteCommand returns one command name per block. In the classes
' whose GetData ends with "18;", the matching WriteCommand entry is "TST", while DeviceStatusInfo
' and DeviceTest hold parsed status fields and test parameters rather than byte images.
Imports System.ComponentModel
Imports System.Text

''' <summary>
''' Geräteklasse für einen PF4
''' </summary>
''' <remarks></remarks>
Public Class PF4
    Inherits DeviceBase

#Region "Properties"
    ''' <summary>
    ''' Backing field for the general-settings image. InitProperties assigns a new DeviceProperties
    ''' in every constructor, so it is only Nothing afterwards if a caller assigns Nothing through
    ''' the setter.
    ''' </summary>
    Private _Properties As DeviceProperties
    ''' <summary>
    ''' Browsable(False) hides this member from a PropertyGrid, and all seven region properties of
    ''' PF4 carry it. The nested types carry ExpandableObjectConverter, so they expand into their
    ''' own properties when one of them is bound directly.
    ''' </summary>
    <Browsable(False)> _
    Public Property [Properties]() As DeviceProperties
        Get
            Return _Properties
        End Get
        Set(ByVal value As DeviceProperties)
            _Properties = value
        End Set
    End Property

    ''' <summary>
    ''' Manufacturer image of 36 bytes starting at device address 0. Its GetData output depends on
    ''' the WriteMode set on it.
    ''' </summary>
    Private _MFG As DeviceMFG
    <Browsable(False)> _
    Public Property MFG() As DeviceMFG
        Get
            Return _MFG
        End Get
        Set(ByVal value As DeviceMFG)
            _MFG = value
        End Set
    End Property

    ''' <summary>
    ''' Calibration image of 36 bytes starting at device address 160, plus the DAC adjustment
    ''' helpers that work on it.
    ''' </summary>
    Private _CalibrationData As DeviceCalibrationData
    <Browsable(False)> _
    Public Property CalibrationData() As DeviceCalibrationData
        Get
            Return _CalibrationData
        End Get
        Set(ByVal value As DeviceCalibrationData)
            _CalibrationData = value
        End Set
    End Property

    ''' <summary>
    ''' Language texts written from device address 1024. This type implements only the write side
    ''' and has no SetData.
    ''' </summary>
    Private _Language As LanguageData
    <Browsable(False)> _
    Public Property Language() As LanguageData
        Get
            Return _Language
        End Get
        Set(ByVal value As LanguageData)
            _Language = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the selected test number and parameter. TestDelay is derived from the chosen test.
    ''' </summary>
    Private _TestData As DeviceTest
    <Browsable(False)> _
    Public Property TestData() As DeviceTest
        Get
            Return _TestData
        End Get
        Set(ByVal value As DeviceTest)
            _TestData = value
        End Set
    End Property

    ''' <summary>
    ''' Status fields split from the text reply to "RDSX" rather than decoded from a byte image.
    ''' </summary>
    Private _StatusInfo As DeviceStatusInfo
    <Browsable(False)> _
    Public Property StatusInfo() As DeviceStatusInfo
        Get
            Return _StatusInfo
        End Get
        Set(ByVal value As DeviceStatusInfo)
            _StatusInfo = value
        End Set
    End Property

    ''' <summary>
    ''' FDA image of 40 bytes starting at device address 214.
    ''' </summary>
    Private _FDA As DeviceFDAInfo
    <Browsable(False)> _
    Public Property FDA() As DeviceFDAInfo
        Get
            Return _FDA
        End Get
        Set(ByVal value As DeviceFDAInfo)
            _FDA = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Passes a blank DeviceID (a single space) to the base class. Like the other overloads, it
    ''' then calls InitProperties, so every region object exists before any property is used.
    ''' </summary>
    Public Sub New()
        MyBase.New(" "c)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Port, port address, ID, device address and slave flag go unchanged to the base constructor,
    ''' and region setup then follows as in the other overloads.
    ''' </summary>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Constructor benötigt eine gültige DeviceID
    ''' </summary>
    ''' <param name="DeviceID"></param>
    ''' <remarks>DeviceID wird bei Online-Verbindungs-Aufbau überprüft um zwischen HC4xx und LF4xx unterscheiden zu könne.</remarks>
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Sets the two inherited flash addresses and creates a fresh object for every region. Calling
    ''' it again would discard any data read earlier, because each field is replaced and not cleared
    ''' in place.
    ''' </summary>
    Private Sub InitProperties()
        ' Both values go to members inherited from DeviceBase; the constants are used here exactly
        ' as written.
        FlashAdress_Code = &H2000
        FlashAdress_Checksum = &H1FFE0

        _Properties = New DeviceProperties
        _MFG = New DeviceMFG()
        _CalibrationData = New DeviceCalibrationData()
        _StatusInfo = New DeviceStatusInfo()
        _Language = New LanguageData()
        _TestData = New DeviceTest
        _FDA = New DeviceFDAInfo()
    End Sub

#Region "Properties-Klasse"
    ''' <summary>
    ''' Allgemeine Infos über das Gerät
    ''' </summary>
    ''' <remarks></remarks>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceProperties
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Start of this region in device memory, &amp;H150 = 336. Data(n) corresponds to device
        ''' address 336 + n, so a property at offset 110 lives at device address 446.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H150
        ''' <summary>
        ''' Region length &amp;H17E = 382 bytes, offsets 0..381. SetData accepts only a reply with
        ''' exactly this many values, and GetData splits this many bytes into 26-byte blocks.
        ''' </summary>
        Protected Const READLENGTH As Integer = &H17E
        ''' <summary>
        ''' WriteCommand sizes its list from WRITELENGTH while GetData uses READLENGTH, so the two
        ''' must stay equal or the command list and the data blocks fall out of step.
        ''' </summary>
        Protected Const WRITELENGTH As Integer = &H17E

        ''' <summary>
        ''' Byte image of the region. Every typed property below reads and writes fixed offsets
        ''' here, and SetData overwrites it in place.
        ''' </summary>
        Protected Data() As Byte

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Builds the request from the constants as "ERD 0;336;382;". The length field
                ' equals READLENGTH, which is the value count SetData requires.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(READLENGTH, "000") & ";"
            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' CInt(382 / 26) = CInt(14.69) = 15, so the array has indexes 0..15. The count
                ' matches GetData's Floor(382 / 26) + 1 only because CInt rounds to nearest and
                ' the fraction here is at least one half. A length whose quotient has a fraction
                ' below .5 would give one entry less.
                Dim CmdString(CInt(WRITELENGTH / 26)) As String
                Dim i As Integer
                ' Indexes 0..14 receive "EWR", one per 26-byte data block of GetData. The loop
                ' leaves i at 15.
                For i = 0 To CmdString.Length - 2
                    CmdString(i) = "EWR"
                Next
                ' The last slot gets "TST", at the same index where GetData places "18;".
                CmdString(i) = "TST"
                Return CmdString
            End Get
        End Property

        Public Sub New()
            ' ReDim with upper bound 381 gives 382 zero bytes.
            ReDim Data(READLENGTH - 1)
            ' Text fields are filled with ASCII blanks through their setters, so a freshly built
            ' image holds &H20 there rather than zero bytes until a read replaces it.
            Description = Space(12)
            DescriptionPressure = Space(12)
            DescriptionPT100 = Space(12)
            DescriptionRelais = Space(12)
            DescriptionHC2 = Space(12)
            UnitHumiString = Space(2)
        End Sub

        ''' <summary>
        ''' Parses a reply of decimal values each followed by ';'. A full reply such as "5;0;...;7;"
        ''' splits into 383 parts whose last part is the empty text after the final separator. Only
        ''' a reply with exactly READLENGTH + 1 parts is copied. Any other length leaves Data
        ''' untouched and raises no error.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim pos As Integer
            Try
                Dim ReadData() As String = DataString.Split(";"c)
                If ReadData.Length = READLENGTH + 1 Then
                    For pos = 0 To ReadData.Length - 2
                        ' Val reads the leading number and gives 0 for text without one. CByte
                        ' then throws for values outside 0..255, which lands in the Catch with all
                        ' earlier positions already overwritten.
                        Data(pos) = CByte(Val(ReadData(pos)))
                    Next
                End If
            Catch ex As Exception
                ' The exception is handed to the shared Communication handler and not rethrown, so
                ' the caller sees a normal return.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' The upper bound is Floor(382 / 26) + 1 = 15, giving indexes 0..15: 15 data blocks
            ' plus one slot for the trailing "18;".
            Dim DataString(CInt(Math.Floor(READLENGTH / 26) + 1)) As String
            Try

                ' In 26 Byte Blöcke aufteilen
                Dim pos, j As Integer
                ' Block pos covers offsets 26 * pos to 26 * pos + 25. Block 0 is bytes 0..25 at
                ' address 336. Block 14 starts at byte 364, address 336 + 364 = 700, and holds
                ' only 18 bytes because offset 382 stops the inner loop.
                For pos = 0 To CInt(Math.Floor(READLENGTH / 26))
                    ' The address is written with four digits, for example "0;0362;" for block 1,
                    ' while ReadCommand formats its numbers with three.
                    DataString(pos) = "0;" & Format((ADDRESS + pos * 26), "0000") & ";"
                    For j = 0 To 25
                        ' Ends the last block at the end of the image so no index past 381 is
                        ' read.
                        If 26 * pos + j >= READLENGTH Then
                            Exit For
                        End If
                        ' Each byte becomes three decimal digits and a separator; 7 is written as
                        ' "007;" and 255 as "255;".
                        DataString(pos) &= Format(Data(26 * pos + j), "000") & ";"
                    Next
                Next
                ' After the For loop, pos is one past its last value (15), so this fills the spare
                ' final slot rather than overwriting a data block.
                DataString(pos) = "18;"

            Catch ex As Exception
                ' After a caught exception, the partly filled array is still returned below.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
            Return DataString
        End Function

        ''' <summary>
        ''' Output-stage codes numbered from 0 and stored in byte 126. DeviceStatusInfo.eEndstufe
        ''' numbers its stages from 1, and DeviceCalibrationData has its own set that includes
        ''' Zweileiter.
        ''' </summary>
        Public Enum eEndstufe
            Endstufe0_1V
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum


        ''' <summary>
        ''' Calculation codes 0..10 stored in byte 151. CalcUnitString uses them to choose which
        ''' unit byte names the calculated value's unit.
        ''' </summary>
        Public Enum eCalculation As Byte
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

        ''' <summary>
        ''' Unit codes stored in bytes 2 and 5..9. The members before UNIT_USER count 0..13, and
        ''' UNIT_USER jumps to 100. The unit-string properties recognise only some of these codes.
        ''' </summary>
        Public Enum eUnit As Byte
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

        ''' <summary>
        ''' Backlight modes 0..2 for byte 12.
        ''' </summary>
        Enum eBacklight As Byte
            AllwaysOff
            AllwaysOn
            OnAfterKeyPress
        End Enum

        ''' <summary>
        ''' Codes 0..7 for the differential-pressure unit in byte 289, in the order
        ''' DPressureUnitString maps them to labels.
        ''' </summary>
        Public Enum ePressureUnit As Byte
            Pressure_Pa
            Pressure_inH2O
            Pressure_PSI
            Pressure_mBar
            Pressure_mmHG
            Pressure_mmH2O
            Pressure_Torr
            Pressure_gcm2
        End Enum

        ''' <summary>
        ''' Source codes for the two output selectors (bytes 127 and 133) and the three display rows
        ''' (bytes 139..141).
        ''' </summary>
        Public Enum eDataSelect As Byte
            Unused
            DiffPressure
            PT100
            Humi
            Temp
            Calc
            AnalogInput
        End Enum

#Region "Properties und Enumerationen für die Menü-Bit-Mappings"
        <Category("Display")> _
        Public Property TrendEnable() As Boolean
            Get
                ' Byte 0 is a bit field shared by eight flags: &H1 here, then &H2, &H4, &H8, &H10,
                ' &H20, &H40 and &H80 in the properties below. The Byte And Integer result is
                ' converted to Boolean, so any nonzero masked value counts as True.
                If Data(0) And 1 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting ORs the bit in, and clearing ANDs with the inverted mask, so the other
                ' seven bits survive. For example, with Data(0) = &H05, clearing gives &H05 And
                ' &HFE = &H04.
                If value Then
                    Data(0) = Data(0) Or &H1
                Else
                    Data(0) = Data(0) And &HFE
                End If
            End Set
        End Property
        <Category("Display")> _
        Public Property MenuEnable() As Boolean
            Get
                ' When the bit is clear, the getter reaches End Get without a Return and VB yields
                ' the Boolean default False. It therefore reports the same values as TrendEnable's
                ' explicit version, as do the other getters written this way.
                If Data(0) And &H2 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H2
                Else
                    Data(0) = Data(0) And &HFD
                End If
            End Set
        End Property

        <Category("Display")> _
        Public Property ShowAccurate() As Boolean
            Get
                ' Bit &H4 of byte 0; the setter uses mask &HFB to clear only this bit.
                If Data(0) And &H4 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H4
                Else
                    Data(0) = Data(0) And &HFB
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueIfNoProbe() As Boolean
            Get
                ' Bit &H8 of byte 0. The following FixValue flags use &H10, &H20, &H40 and &H80 of
                ' the same byte.
                If Data(0) And &H8 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H8
                Else
                    Data(0) = Data(0) And &HF7
                End If
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValuePEnable() As Boolean
            Get
                If Data(0) And &H10 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H10
                Else
                    Data(0) = Data(0) And &HEF
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValueTEnable() As Boolean
            Get
                If Data(0) And &H20 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H20
                Else
                    Data(0) = Data(0) And &HDF
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Public Property FixValue1Enable() As Boolean
            Get
                If Data(0) And &H40 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H40
                Else
                    Data(0) = Data(0) And &HBF
                End If
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValue2Enable() As Boolean
            Get
                If Data(0) And &H80 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H80
                Else
                    Data(0) = Data(0) And &H7F
                End If
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueADCEnable() As Boolean
            Get
                ' Byte 1 holds three flags: &H1 UseHygroclipAlarm, &H2 LoadCompensation and &H4
                ' here. Bits &H8 to &H80 of byte 1 have no property and are kept as read.
                If Data(1) And &H4 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(1) = Data(1) Or &H4
                Else
                    Data(1) = Data(1) And &HFB
                End If
            End Set
        End Property
        <Category("Device")> _
        Public Property UseHygroclipAlarm() As Boolean
            Get
                ' Bit &H1 of byte 1; clearing uses &HFE and leaves FixValueADCEnable and
                ' LoadCompensation intact.
                If Data(1) And &H1 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(1) = Data(1) Or &H1
                Else
                    Data(1) = Data(1) And &HFE
                End If
            End Set
        End Property
        <Category("Output")> _
        Public Property LoadCompensation() As Boolean
            Get
                ' Bit &H2 of byte 1, cleared with mask &HFD.
                If Data(1) And &H2 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(1) = Data(1) Or &H2
                Else
                    Data(1) = Data(1) And &HFD
                End If
            End Set
        End Property
#End Region


#Region "Property Language"
        <Category("Language")> _
        Public Property UnitHumi() As eUnit
            Get
                ' Returns the raw byte at offset 2 as an eUnit. A byte with no matching member is
                ' returned as an undefined enum value rather than rejected, and the same holds for
                ' the unit bytes 5..9 below.
                Return Data(2)
            End Get
            Set(ByVal Value As eUnit)
                Data(2) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitHumiString() As String
            Get
                ' Two ASCII characters at offsets 3..4, between UnitHumi and UnitTemp. The getter
                ' trims surrounding blanks.
                Return (New ASCIIEncoding()).GetString(Data, 3, 2).Trim
            End Get
            Set(ByVal value As String)
                ' Padding guarantees at least two characters, so GetBytes can copy exactly two.
                ' Longer input is cut to its first two characters, and characters outside ASCII
                ' are stored as '?' by ASCIIEncoding.
                value = value.PadRight(2)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 2, Data, 3)
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitTemp() As eUnit
            Get
                Return Data(5)
            End Get
            Set(ByVal Value As eUnit)
                Data(5) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitPressure() As eUnit
            Get
                Return Data(6)
            End Get
            Set(ByVal Value As eUnit)
                Data(6) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitEnthalpy() As eUnit
            Get
                Return Data(7)
            End Get
            Set(ByVal Value As eUnit)
                Data(7) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitConcentration1() As eUnit
            Get
                Return Data(8)
            End Get
            Set(ByVal Value As eUnit)
                Data(8) = Value
            End Set
        End Property
        <Category("Language")> _
        Public Property UnitConcentration2() As eUnit
            Get
                Return Data(9)
            End Get
            Set(ByVal Value As eUnit)
                Data(9) = Value
            End Set
        End Property
#End Region

#Region "Property Language - ReadOnly"
        <Category("Language")> _
        Public ReadOnly Property TempUnitString() As String
            Get
                ' Only UNIT_C and UNIT_F in byte 5 produce a label; every other code gives "?".
                If UnitTemp = eUnit.UNIT_C Then
                    Return "°C"
                ElseIf UnitTemp = eUnit.UNIT_F Then
                    Return "°F"
                End If
                Return "?"
            End Get
        End Property

        <Category("Language")> _
        Public ReadOnly Property PressureUnitString() As String
            Get
                ' Recognises only UNIT_hPa, UNIT_InHG and UNIT_PSI in byte 6; other codes give
                ' "?".
                If UnitPressure = eUnit.UNIT_hPa Then
                    Return "hPa"
                ElseIf UnitPressure = eUnit.UNIT_InHG Then
                    Return "Inch HG"
                ElseIf UnitPressure = eUnit.UNIT_PSI Then
                    Return "PSI"
                End If
                Return "?"
            End Get
        End Property

        <Category("Language")> _
        Public ReadOnly Property CalcUnitString() As String
            Get
                ' Chooses the unit of the calculated value by routing through the unit byte that
                ' matches the calculation type. Temperature-like results reuse TempUnitString,
                ' pressures reuse PressureUnitString, and enthalpy and the two concentration
                ' groups read bytes 7, 8 and 9. For example, CALC_SPEC_HUMI_Q with
                ' UnitConcentration2 = UNIT_grlb gives "gr/lb".
                If Calculation = eCalculation.CALC_DEWPOINT_DP Or Calculation = eCalculation.CALC_FROSTPOINT_FP Or Calculation = eCalculation.CALC_WETBULB_Tw Then
                    Return TempUnitString
                ElseIf Calculation = eCalculation.CALC_ENTHALPY_H Then
                    If UnitEnthalpy = eUnit.UNIT_kJkg Then
                        Return "kJ/kg"
                    ElseIf UnitEnthalpy = eUnit.UNIT_BTUlb Then
                        Return "BTU/lb"
                    End If
                    Return "?"
                ElseIf Calculation = eCalculation.CALC_PARTIAL_PR_E Or Calculation = eCalculation.CALC_SATURATION_PR_Ew Then
                    Return PressureUnitString
                ElseIf Calculation = eCalculation.CALC_VAPOR_CONC_Dv Or Calculation = eCalculation.CALC_CONC_AT_SAT_Dvs Then
                    If UnitConcentration1 = eUnit.UNIT_gm3 Then
                        Return "g/m3"
                    ElseIf UnitConcentration1 = eUnit.UNIT_grft3 Then
                        Return "gr/ft3"
                    End If
                    Return "?"
                ElseIf Calculation = eCalculation.CALC_SPEC_HUMI_Q Or Calculation = eCalculation.CALC_MIXING_RATIO_R Then
                    If UnitConcentration2 = eUnit.UNIT_gkg Then
                        Return "g/kg"
                    ElseIf UnitConcentration2 = eUnit.UNIT_grlb Then
                        Return "gr/lb"
                    End If
                    Return "?"
                End If
                ' CALC_NONE and any code outside the enum fall through to an empty string, whereas
                ' a known calculation with an unrecognised unit code returns "?".
                Return ""
            End Get
        End Property
#End Region

        <Category("Display")> _
        Public Property BackLightTimeout() As Byte
            Get
                ' Display settings occupy single bytes: timeout at 10, contrast at 11 and
                ' backlight mode at 12.
                Return Data(10)
            End Get
            Set(ByVal Value As Byte)
                Data(10) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property Kontrast() As Byte
            Get
                Return Data(11)
            End Get
            Set(ByVal Value As Byte)
                Data(11) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property Backlight() As eBacklight
            Get
                Return Data(12)
            End Get
            Set(ByVal Value As eBacklight)
                Data(12) = Value
            End Set
        End Property

        <Category("Device")> _
        Public Property Description() As String
            Get
                ' Seven fixed-width ASCII fields follow one another. The five 12-character
                ' descriptions start at 13, 25, 37, 49 and 61, ADCUnit takes 4 characters at 73,
                ' and DescriptionADC takes 12 at 77. Each getter trims blanks from both ends.
                Return (New ASCIIEncoding()).GetString(Data, 13, 12).Trim()
            End Get
            Set(ByVal value As String)
                ' PadRight makes short input long enough for the fixed 12-byte copy, so "ABC" is
                ' stored as A, B, C and nine &H20 bytes. Longer input is cut at 12 characters, so
                ' the neighbouring field starting at offset 25 is never overwritten.
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 13)
            End Set
        End Property
        <Category("Device")> _
        Public Property DescriptionPressure() As String
            Get
                Return (New ASCIIEncoding()).GetString(Data, 25, 12).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 25)
            End Set
        End Property
        <Category("Device")> _
        Public Property DescriptionPT100() As String
            Get
                Return (New ASCIIEncoding()).GetString(Data, 37, 12).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 37)
            End Set
        End Property

        <Category("Device")> _
        Public Property DescriptionRelais() As String
            Get
                Return (New ASCIIEncoding()).GetString(Data, 49, 12).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 49)
            End Set
        End Property
        <Category("Device")> _
        Public Property DescriptionHC2() As String
            Get
                Return (New ASCIIEncoding()).GetString(Data, 61, 12).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 61)
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCUnit() As String
            Get
                ' Four-character unit text at offsets 73..76, directly before DescriptionADC. The
                ' setter pads and cuts to four characters the same way.
                Return (New ASCIIEncoding()).GetString(Data, 73, 4).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(4)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 4, Data, 73)
            End Set
        End Property
        <Category("Device")> _
        Public Property DescriptionADC() As String
            Get
                ' DescriptionADC ends at offset 88. Bytes 89..108 have no property and pass
                ' through SetData and GetData unchanged.
                Return (New ASCIIEncoding()).GetString(Data, 77, 12).Trim()
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, 77)
            End Set
        End Property

        <Category("Display")> _
        Public Property MeasureIntervall() As Byte
            Get
                ' Byte 109, eAdr.Interval.
                Return Data(109)
            End Get
            Set(ByVal Value As Byte)
                If Value > 255 Then Value = 255
                Data(109) = Value
            End Set
        End Property

        'Festwerte - SW-Adjust-Vorbereitung
        <Category("FixValue")> _
        Public Property FixValueP() As Single
            Get
                ' Four-byte Single at offsets 110..113, in host byte order through BitConverter.
                ' FixValueT, FixValue1 and FixValue2 follow at 114, 118 and 122, so together they
                ' fill 110..125.
                Return BitConverter.ToSingle(Data, 110)
            End Get
            Set(ByVal value As Single)
                ' Copies all four bytes of the new value over the same slot the getter reads.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 110, 4)
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueT() As Single
            Get
                Return BitConverter.ToSingle(Data, 114)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 114, 4)
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValue1() As Single
            Get
                Return BitConverter.ToSingle(Data, 118)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 118, 4)
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValue2() As Single
            Get
                Return BitConverter.ToSingle(Data, 122)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 122, 4)
            End Set
        End Property

        '-------------
        'Byte 126
        <Category("Output")> _
        Public Property Endstufe() As eEndstufe
            Get
                ' Output-stage code at byte 126, followed by the first output selector at 127.
                ' Byte 128 (Out1Reserve) has no property.
                Return Data(126)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(126) = Value
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1Select() As eDataSelect
            Get
                Return Data(127)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(127) = Value
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1Low() As Short
            Get
                ' Signed 16-bit range limits: Out1Low at 129..130, Out1Hi at 131..132, Out2Low at
                ' 135..136 and Out2Hi at 137..138.
                Return BitConverter.ToInt16(Data, 129)
            End Get
            Set(ByVal Value As Short)
                ' The value is split into its two BitConverter bytes; X(0) is the low-order byte
                ' on a little-endian host. For example, -1 becomes &HFF, &HFF and 300 becomes 44,
                ' 1, which ToInt16 reads back as the same value.
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(129) = X(0)
                Data(130) = X(1)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, 131)
            End Get
            Set(ByVal Value As Short)
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(131) = X(0)
                Data(132) = X(1)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out2Select() As eDataSelect
            Get
                ' Second output selector at byte 133. Byte 134 (Out2Reserve) has no property.
                Return Data(133)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(133) = Value
            End Set
        End Property
        <Category("Output")> _
        Public Property Out2Low() As Short
            Get
                Return BitConverter.ToInt16(Data, 135)
            End Get
            Set(ByVal Value As Short)
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(135) = X(0)
                Data(136) = X(1)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out2Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, 137)
            End Get
            Set(ByVal Value As Short)
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(137) = X(0)
                Data(138) = X(1)
            End Set
        End Property
        <Category("Display")> _
        Public Property DisplayRow1() As eDataSelect
            Get
                ' Display row sources at bytes 139, 140 and 141. Bytes 142..150 have no property.
                Return Data(139)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(139) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property DisplayRow2() As eDataSelect
            Get
                Return Data(140)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(140) = Value
            End Set
        End Property
        <Category("Display")> _
        Public Property DisplayRow3() As eDataSelect
            Get
                Return Data(141)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(141) = Value
            End Set
        End Property

        <Category("Device")> _
        Public Property Calculation() As eCalculation
            Get
                ' Calculation code at byte 151, read by CalcUnitString.
                Return Data(151)
            End Get
            Set(ByVal Value As eCalculation)
                Data(151) = Value
            End Set
        End Property



#Region "Property Alarm"
        <Category("Alarm")> _
         Public Property AlarmPLo() As Single
            Get
                ' Alarm thresholds are consecutive Singles from offset 152. Each alarm has a Lo,
                ' Hi, Hy triple: P at 152, T at 164, 1 at 176, 2 at 188 and 3 at 200, ending at
                ' byte 211. The ADC triple is separate at 218.
                Return BitConverter.ToSingle(Data, 152)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 152, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmPHi() As Single
            Get
                Return BitConverter.ToSingle(Data, 156)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 156, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmPHy() As Single
            Get
                Return BitConverter.ToSingle(Data, 160)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 160, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmTLo() As Single
            Get
                Return BitConverter.ToSingle(Data, 164)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 164, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmTHi() As Single
            Get
                Return BitConverter.ToSingle(Data, 168)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 168, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmTHy() As Single
            Get
                Return BitConverter.ToSingle(Data, 172)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 172, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm1Low() As Single
            Get
                Return BitConverter.ToSingle(Data, 176)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 176, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm1Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, 180)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 180, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm1Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, 184)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 184, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm2Low() As Single
            Get
                Return BitConverter.ToSingle(Data, 188)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 188, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm2Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, 192)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 192, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm2Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, 196)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 196, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm3Low() As Single
            Get
                Return BitConverter.ToSingle(Data, 200)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 200, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm3Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, 204)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 204, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property Alarm3Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, 208)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 208, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property AlarmPEnable() As Boolean
            Get
                ' Enable flags take whole bytes 212..217, one per alarm, rather than bits. Any
                ' nonzero byte reads as True.
                If Data(212) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' IIf returns an Object holding 1 or 0, which is converted to Byte on assignment,
                ' so the setter only ever stores 1 or 0.
                Data(212) = IIf(Value, 1, 0)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmTEnable() As Boolean
            Get
                If Data(213) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Data(213) = IIf(Value, 1, 0)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property Alarm1Enable() As Boolean
            Get
                If Data(214) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Data(214) = IIf(Value, 1, 0)
            End Set
        End Property

        <Category("Alarm")> _
        Public Property Alarm2Enable() As Boolean
            Get
                If Data(215) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Data(215) = IIf(Value, 1, 0)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property Alarm3Enable() As Boolean
            Get
                If Data(216) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Data(216) = IIf(Value, 1, 0)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmADCEnable() As Boolean
            Get
                If Data(217) > 0 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                Data(217) = IIf(Value, 1, 0)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmADCLo() As Single
            Get
                ' ADC alarm Lo, Hi and Hy Singles at 218, 222 and 226. Bytes 230..242 lie between
                ' them and PressureConst and have no property.
                Return BitConverter.ToSingle(Data, 218)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 218, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmADCHi() As Single
            Get
                Return BitConverter.ToSingle(Data, 222)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 222, 4)
            End Set
        End Property
        <Category("Alarm")> _
         Public Property AlarmADCHy() As Single
            Get
                Return BitConverter.ToSingle(Data, 226)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 226, 4)
            End Set
        End Property
        <Category("Device")> _
         Public Property PressureConst() As Single
            Get
                ' Single at offsets 243..246 (eAdr.Pressure), directly before FDA_ID.
                Return BitConverter.ToSingle(Data, 243)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 243, 4)
            End Set
        End Property
#End Region
        <Category("Status"), Xml.Serialization.XmlIgnore> _
        Public Property Protection() As Boolean
            Get
                ' Byte 319 (LockStatus) reads True only when it is exactly 1, so a byte of 2 reads
                ' False, unlike the alarm enables. XmlIgnore keeps this and the password out of
                ' XML serialization.
                If Data(319) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(319) = 1
                Else
                    Data(319) = 0
                End If
            End Set
        End Property
        <Category("Status"), Xml.Serialization.XmlIgnore> _
        Public Property Password() As String
            Get
                Dim p As String
                ' Eight ASCII bytes at offsets 320..327. NUL characters are stripped from both
                ' ends first, so an all-zero field reads as an empty string.
                p = (New ASCIIEncoding()).GetString(Data, 320, 8).Trim(New Char() {CChar(vbNullChar)})
                ' The string comparison p > "" is True for any non-empty p, so blanks are then
                ' stripped as well; an all-blank field also reads as empty.
                If p > "" Then p = p.Trim
                Return p
            End Get
            Set(ByVal value As String)
                ' The setter pads with blanks rather than NULs, and cuts input longer than eight
                ' characters.
                value = value.PadRight(8)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 8, Data, 320)
            End Set
        End Property

        ' Unterklasse DPressure
        ''' <summary>
        ''' Filterzeit-Konstante
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>in 10ms</remarks>
        <Category("Diff-Pressure")> _
        Public Property DPressureFilter() As Byte
            Get
                ' Byte 288. DPressureUnit and DPressureDecimals follow at 289 and 290, and bytes
                ' 291..306 have no property.
                Return Data(288)
            End Get
            Set(ByVal Value As Byte)
                If Value > 255 Then Value = 255
                Data(288) = Value
            End Set
        End Property
        <Category("Diff-Pressure")> _
        Public Property DPressureUnit() As ePressureUnit
            Get
                ' Raw ePressureUnit code at byte 289; a value outside the enum is returned as is.
                Return Data(289)
            End Get
            Set(ByVal Value As ePressureUnit)
                If Value > 255 Then Value = 255
                Data(289) = Value
            End Set
        End Property
        <Category("Diff-Pressure")> _
        Public ReadOnly Property DPressureUnitString() As String
            Get

                ' Maps the eight ePressureUnit codes 0..7 to labels; a byte of 8 or more falls
                ' through to "?".
                If DPressureUnit = ePressureUnit.Pressure_Pa Then
                    Return "Pa"
                ElseIf DPressureUnit = ePressureUnit.Pressure_inH2O Then
                    Return "inch H2O"
                ElseIf DPressureUnit = ePressureUnit.Pressure_PSI Then
                    Return "PSI"
                ElseIf DPressureUnit = ePressureUnit.Pressure_mBar Then
                    Return "mBar"
                ElseIf DPressureUnit = ePressureUnit.Pressure_mmHG Then
                    Return "mmHG"
                ElseIf DPressureUnit = ePressureUnit.Pressure_mmH2O Then
                    Return "mmH2O"
                ElseIf DPressureUnit = ePressureUnit.Pressure_Torr Then
                    Return "Torr"
                ElseIf DPressureUnit = ePressureUnit.Pressure_gcm2 Then
                    Return "g/cm2"
                End If
                Return "?"
            End Get

        End Property
        <Category("Diff-Pressure")> _
        Public Property DPressureDecimals() As Byte
            Get
                ' Byte 290, eAdr.DPressureDecimals.
                Return Data(290)
            End Get
            Set(ByVal Value As Byte)
                If Value > 255 Then Value = 255
                Data(290) = Value
            End Set
        End Property

        ' Unterklasse Relais
        <Category("Relais")> _
        Public Property RelaisOnPressAlarm() As Boolean
            Get
                ' Byte &H133 (307, eAdr.RelaisOn1) holds six flags named after alarm sources: &H1
                ' pressure, &H2 PT100, &H4 humidity, &H8 temperature, &H10 calculated value and
                ' &H20 ADC. Byte 308 (RelaisOn2) has no property.
                If Data(&H133) And &H1 Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H1
                Else
                    Data(&H133) = Data(&H133) And &HFE
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOnPT100Alarm() As Boolean
            Get
                ' Bit &H2 of byte &H133. When the bit is clear, the getter returns the Boolean
                ' default False, as do the following relay getters.
                If Data(&H133) And &H2 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H2
                Else
                    Data(&H133) = Data(&H133) And &HFD
                End If
            End Set
        End Property

        <Category("Relais")> _
        Public Property RelaisOnHumiAlarm() As Boolean
            Get
                If Data(&H133) And &H4 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H4
                Else
                    Data(&H133) = Data(&H133) And &HFB
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOnTempAlarm() As Boolean
            Get
                If Data(&H133) And &H8 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H8
                Else
                    Data(&H133) = Data(&H133) And &HF7
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOnCalcAlarm() As Boolean
            Get
                If Data(&H133) And &H10 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H10
                Else
                    Data(&H133) = Data(&H133) And &HEF
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOnADCAlarm() As Boolean
            Get
                If Data(&H133) And &H20 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H133) = Data(&H133) Or &H20
                Else
                    Data(&H133) = Data(&H133) And &HDF
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOffWhenAlarmEnds() As Boolean
            Get
                ' Byte &H137 (311, eAdr.RelaisOff1) holds two flags: &H1 here and &H2 for
                ' RelaisOffAfterTimeout. Byte 312 has no property.
                If Data(&H137) And &H1 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H137) = Data(&H137) Or &H1
                Else
                    Data(&H137) = Data(&H137) And &HFE
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOffAfterTimeout() As Boolean
            Get
                If Data(&H137) And &H2 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(&H137) = Data(&H137) Or &H2
                Else
                    Data(&H137) = Data(&H137) And &HFD
                End If
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisOnDelay() As UInt16
            Get
                ' Unsigned 16-bit value at offsets 315..316 (eAdr.RelaisOnDelay).
                ' RelaisOnDelayAsDate presents the same two bytes as a time of day.
                Return BitConverter.ToUInt16(Data, 315)
            End Get
            Set(ByVal value As UInt16)
                Dim X() As Byte = BitConverter.GetBytes(value)
                Data(315) = X(0)
                Data(316) = X(1)
            End Set
        End Property
        <Category("Relais"), Xml.Serialization.XmlIgnore> _
        Public Property RelaisOnDelayAsDate() As DateTime
            Get
                ' Reads the two bytes as a signed Int16 count of seconds added to the code's base
                ' DateTime, so a stored 90 shows as 00:01:30. A raw value above 32767 reads as
                ' negative here, even though RelaisOnDelay reports it as a positive UInt16.
                Return New DateTime(2000, 1, 1).AddSeconds(BitConverter.ToInt16(Data, 315))
            End Get
            Set(ByVal value As DateTime)
                ' Only the time-of-day part is stored. Its total seconds pass through CShort, so
                ' 00:01:30 stores 90 (bytes 90, 0). Any time of 32768 seconds or more, from about
                ' 09:06:08 onward, throws an OverflowException.
                Dim X() As Byte = BitConverter.GetBytes(CShort(value.TimeOfDay.TotalSeconds))
                Data(315) = X(0)
                Data(316) = X(1)
            End Set
        End Property
        <Category("Relais")> _
        Public Property RelaisTimeout() As UInt16
            Get
                ' Unsigned 16-bit value at offsets 317..318, the slot eAdr names RelaisOffDelay.
                Return BitConverter.ToUInt16(Data, 317)
            End Get
            Set(ByVal value As UInt16)
                Dim X() As Byte = BitConverter.GetBytes(value)
                Data(317) = X(0)
                Data(318) = X(1)
            End Set
        End Property
        <Category("Relais"), Xml.Serialization.XmlIgnore> _
        Public Property RelaisTimeoutAsDate() As DateTime
            Get
                ' Same signed conversion as RelaisOnDelayAsDate, applied to bytes 317..318.
                Return New DateTime(2000, 1, 1).AddSeconds(BitConverter.ToInt16(Data, 317))
            End Get
            Set(ByVal value As DateTime)
                ' Same CShort limit as the on-delay setter; times from about 09:06:08 onward
                ' throw.
                Dim X() As Byte = BitConverter.GetBytes(CShort(value.TimeOfDay.TotalSeconds))
                Data(317) = X(0)
                Data(318) = X(1)
            End Set
        End Property


#Region "FDA"
        <Category("FDA"), Xml.Serialization.XmlIgnore> _
        Public Property FDA_ID() As Integer
            Get
                ' Signed 32-bit value at offsets 247..250.
                Return BitConverter.ToInt32(Data, 247)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 247, 4)
            End Set
        End Property
        <Category("FDA"), Xml.Serialization.XmlIgnore> _
        Public Property FDADate() As DateTime
            Get
                ' Stored at offsets 251..254 as an unsigned count of 5-second steps from the
                ' code's base DateTime. An all-ones value (UInt32.MaxValue) is read as 0, which is
                ' the base itself.
                Dim i As UInteger = BitConverter.ToUInt32(Data, 251)
                If i = UInt32.MaxValue Then i = 0
                ' i * 5 mixes UInteger and Integer, so it is computed as Long and cannot overflow.
                ' For example, a count of 17280 gives 86400 seconds, one day after the base.
                Return New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Divides with / (floating point), and CUInt rounds to the nearest step, so a time
                ' 86407 seconds after the base stores 17281. A time before the base gives a
                ' negative count, and CUInt throws OverflowException.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 251, 4)
            End Set
        End Property
#End Region

        ' Unterklasse ADC
        <Category("FixValue")> _
        Public Property FixValueADC() As Single
            Get
                ' Single at offsets 352..355 (eAdr.FixValueADC). Bytes 328..351 have no property.
                Return BitConverter.ToSingle(Data, 352)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 352, 4)
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCRangeLow() As UInt16
            Get
                ' Unsigned 16-bit range limits at 356..357 and 358..359, each split into two
                ' BitConverter bytes like the output limits.
                Return BitConverter.ToUInt16(Data, 356)
            End Get
            Set(ByVal value As UInt16)
                Dim X() As Byte = BitConverter.GetBytes(value)
                Data(356) = X(0)
                Data(357) = X(1)
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCRangeHigh() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, 358)
            End Get
            Set(ByVal value As UInt16)
                Dim X() As Byte = BitConverter.GetBytes(value)
                Data(358) = X(0)
                Data(359) = X(1)
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCScaleLow() As Single
            Get
                ' Singles at 360..363 and 364..367. Bytes 368..369 have no property.
                Return BitConverter.ToSingle(Data, 360)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 360, 4)
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCScaleHigh() As Single
            Get
                Return BitConverter.ToSingle(Data, 364)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 364, 4)
            End Set
        End Property

        <Category("ADC")> _
        Public Property ADCEnable() As Boolean
            Get
                ' Byte 370 (eAdr.ADCBits) holds flag &H1 here and &H4 for ADCUnitAuto. Bytes
                ' 371..381 follow with no property.
                If Data(370) And &H1 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(370) = Data(370) Or &H1
                Else
                    Data(370) = Data(370) And &HFE
                End If
            End Set
        End Property
        <Category("ADC")> _
        Public Property ADCUnitAuto() As Boolean
            Get
                If Data(370) And &H4 Then
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(370) = Data(370) Or &H4
                Else
                    Data(370) = Data(370) And &HFB
                End If
            End Set
        End Property


        ''' <summary>
        ''' Kept outside Data, so SetData and GetData neither read nor write it.
        ''' </summary>
        Private m_FileVersion As String
        <Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal value As String)
                m_FileVersion = value
            End Set
        End Property


        ''' <summary>
        ''' Offset map of the region: each member is an index into Data, and the literal offsets
        ''' used by the properties above match it. For example, FixValueP = &amp;H6E = 110 and
        ''' LockPassword = &amp;H140 = 320. Res members mark ranges no property uses. Res9 =
        ''' &amp;H173 = 371 plus 11 bytes reaches READLENGTH 382.
        ''' </summary>
        Enum eAdr
            Bits1 = &H0
            Bits2 = &H1

            UnitHumi = &H2
            UnitHumiString = &H3
            UnitTemp = &H5
            UnitPressure = &H6
            UnitEnthalpie = &H7
            UnitConc1 = &H8
            UnitConc2 = &H9

            LightTimeout = &HA
            LcdKontrast = &HB
            LcdBacklight = &HC
            DescriptionDevice = &HD

            DescriptionPressure = &H19

            DescriptionPT100 = &H25

            DescriptionRelais = &H31
            DescriptionHC2 = &H3D
            ADCUnit = &H49
            DescriptionADC = &H4D
            ''' <summary>
            ''' Res1 spans offsets 89..108, between DescriptionADC and Interval.
            ''' </summary>
            Res1 = &H59


            Interval = &H6D
            FixValueP = &H6E
            FixValueT = &H72
            FixValue1 = &H76
            FixValue2 = &H7A

            Endstufe = &H7E
            Out1Select = &H7F
            ''' <summary>
            ''' Offset 128, the byte between Out1Select and Out1LowRange; Out2Reserve at 134 plays
            ''' the same part for the second output.
            ''' </summary>
            Out1Reserve = &H80
            Out1LowRange = &H81
            Out1HighRange = &H83
            Out2Select = &H85
            Out2Reserve = &H86
            Out2LowRange = &H87
            Out2HighRange = &H89

            DisplayRow1 = &H8B
            DisplayRow2 = &H8C
            DisplayRow3 = &H8D
            ''' <summary>
            ''' Res2 covers offsets 142..150, up to CalcSelect at 151.
            ''' </summary>
            Res2 = &H8E

            CalcSelect = &H97
            AlarmPLo = &H98
            AlarmPHi = &H9C
            AlarmPHy = &HA0
            AlarmTLo = &HA4
            AlarmTHi = &HA8
            AlarmTHy = &HAC
            Alarm1Lo = &HB0
            Alarm1Hi = &HB4
            Alarm1Hy = &HB8
            Alarm2Lo = &HBC
            Alarm2Hi = &HC0
            Alarm2Hy = &HC4
            Alarm3Lo = &HC8
            Alarm3Hi = &HCC
            Alarm3Hy = &HD0
            AlarmPEnable = &HD4
            AlarmTEnable = &HD5
            Alarm1Enable = &HD6
            Alarm2Enable = &HD7
            Alarm3Enable = &HD8
            AlarmADCEnable = &HD9
            AlarmADCLo = &HDA
            AlarmADCHi = &HDE
            AlarmADCHy = &HE2

            Res3 = &HE6

            ''' <summary>
            ''' Offset of the Single that PressureConst reads.
            ''' </summary>
            Pressure = &HF3
            FDA_ID = &HF7
            FDADate = &HFB
            ''' <summary>
            ''' Res4 runs from 255 up to DPressureFilter at &amp;H120 = 288.
            ''' </summary>
            Res4 = &HFF

            DPressureFilter = &H120
            DPressureUnit = &H121
            DPressureDecimals = &H122
            Res5 = &H123

            RelaisOn1 = &H133
            RelaisOn2 = &H134
            Res6 = &H135
            ''' <summary>
            ''' RelaisOff1 and RelaisOff2 at 311 and 312; only RelaisOff1 has flags mapped above.
            ''' </summary>
            RelaisOff1 = &H137
            RelaisOff2 = &H138
            Res7 = &H139
            RelaisOnDelay = &H13B
            ''' <summary>
            ''' Offset used by RelaisTimeout and RelaisTimeoutAsDate.
            ''' </summary>
            RelaisOffDelay = &H13D

            LockStatus = &H13F
            LockPassword = &H140
            ''' <summary>
            ''' Res8 spans 328..351, after the eight password bytes and before FixValueADC.
            ''' </summary>
            Res8 = &H148

            FixValueADC = &H160
            ADCRangeLow = &H164
            ADCRangeHigh = &H166
            ADCScaleLow = &H168
            ADCScaleHigh = &H16C
            ADCBits = &H172
            Res9 = &H173

        End Enum

    End Class
#End Region

#Region "Class DeviceMFG"
    ''' <summary>
    ''' Geräte-spezifische Infos
    ''' </summary>
    ''' <remarks></remarks>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Thirty-six-byte image of the MFG region from device address 0. The properties index it
        ''' through eAdr below rather than through literals, apart from HWVersion's getter and
        ''' ADCRefVoltage.
        ''' </summary>
        Protected Data() As Byte

        ''' <summary>
        ''' MFG_Name spans offsets 4..15 (12 characters), MFG_ProdDate 18..21, MFG_SerialNr 23..32
        ''' (10 characters) and MFG_ADCRefVoltage 34..35. Offset 33 has no member.
        ''' </summary>
        Enum eAdr
            MFG_Bits1 = 0
            MFG_Bits2 = 1
            MFG_ID = 2
            MFG_Device = 3
            MFG_Name = 4
            MFG_PressSensorTyp = &H10
            MFG_HWVersion = &H11
            MFG_ProdDate = &H12
            MFG_ProdID = &H16
            MFG_SerialNr = &H17
            'MFG-Parameter (Seite 2)
            MFG_ADCRefVoltage = &H22
        End Enum

        ''' <summary>
        ''' Selects which part of the image GetData emits. The first member, WRITE_FILE_RELEVANT,
        ''' has value 0, so a new object starts in that mode.
        ''' </summary>
        Enum eWriteMode As Integer
            WRITE_FILE_RELEVANT
            WRITE_ALL
            WRITE_SERIALNUMBER
        End Enum

        ''' <summary>
        ''' The region starts at device address 0 and spans 36 bytes, so ReadCommand yields "ERD
        ''' 0;000;036;".
        ''' </summary>
        Const ADDRESS As Integer = 0
        Const READLENGTH As Integer = 36
        Const WRITELENGTH As Integer = 36

        Public ReadOnly Property ReadCommand() As String
            Get
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(READLENGTH, "000") & ";"
            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Returns one "EWR" per GetData block: two for WRITE_ALL and one for the other
                ' modes, matching their one-block output. No "TST" entry is added for this region.
                Dim CmdString(0) As String
                Dim i As Integer
                If m_WriteMode = eWriteMode.WRITE_ALL Then ReDim CmdString(1)
                For i = 0 To CmdString.Length - 1
                    CmdString(i) = "EWR"
                Next
                Return CmdString
            End Get
        End Property

        ''' <summary>
        ''' Starts as WRITE_FILE_RELEVANT. SetData sets it to WRITE_ALL before parsing, so a write
        ''' after a read sends the whole image unless WriteMode is changed in between.
        ''' </summary>
        Private m_WriteMode As eWriteMode
        <Category("Write-Settings"), Xml.Serialization.XmlIgnore()> _
       Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal value As eWriteMode)
                m_WriteMode = value
            End Set
        End Property

        Public Sub New()
            ' Allocates 36 zero bytes, then writes a placeholder serial and a blank device name
            ' through the setters. The serial setter left-pads "????????" to "00????????".
            ReDim Data(WRITELENGTH - 1)
            Me.SerialNumber = "????????"
            Me.DeviceName = Space(12)

        End Sub


        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim pos As Integer
            Try
                Dim ReadData() As String = DataString.Split(";"c)
                ' Set before parsing, so even a reply that fails partway leaves the object in
                ' WRITE_ALL mode.
                m_WriteMode = eWriteMode.WRITE_ALL
                ' There is no length check here. Values are copied from offset 0 for as many as
                ' the reply holds, and the empty part after the last ';' is skipped. More than 36
                ' values throw IndexOutOfRangeException after the first 36 bytes are written, and
                ' the Catch reports it.
                For pos = 0 To ReadData.Length - 2
                    ' CByte on the raw text throws for empty text or numbers outside 0..255, and
                    ' earlier bytes stay updated.
                    Data(pos) = CByte(ReadData(pos))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim DataString(1) As String
            Try
                Dim pos As Integer

                ' WRITE_ALL yields two blocks: bytes 0..26 at address "000" and 27..35 at "027". A
                ' mode value outside the enum matches no branch and returns the two slots as
                ' Nothing.
                If m_WriteMode = eWriteMode.WRITE_ALL Then
                    DataString(0) = "0;000;"
                    For pos = 0 To 26
                        DataString(0) &= Format(Data(pos), "000") & ";"
                    Next
                    ' The second block starts at 027 because the first carried the 27 bytes 0..26.
                    DataString(1) = "0;027;"
                    For pos = 27 To 35
                        DataString(1) &= Format(Data(pos), "000") & ";"
                    Next

                ElseIf m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT Then
                    ' ReDim shrinks the result to one slot, so its length matches the single "EWR"
                    ' of WriteCommand. Bytes 0..16 cover the flags, ID, device type, name and
                    ' pressure sensor type.
                    ReDim DataString(0)
                    DataString(0) = "0;000;"
                    For pos = 0 To 16
                        DataString(0) &= Format(Data(pos), "000") & ";"
                    Next
                ElseIf m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                    ReDim DataString(0)
                    ' Sends only the ten serial-number bytes 23..32, addressed at "023".
                    DataString(0) = "0;023;"
                    For pos = 23 To 32
                        DataString(0) &= Format(Data(pos), "000") & ";"
                    Next
                End If
                Return DataString
            Catch ex As Exception
                ' After a caught exception, the function ends without a Return, so the caller
                ' receives Nothing.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Function

#Region "Properties MFG Bits"

        <Category("MFG-Bits")> _
        Public Property DAC1Enable() As Boolean
            Get
                ' MFG byte 0 flags: &H1 DAC1, &H2 DAC2, &H4 BackLight, &H8 Pt100, &H10 HC2, &H20
                ' PCB temperature monitoring and &H80 ADC current. Bit &H40 has no property. These
                ' getters compare the masked value with 0 explicitly instead of relying on Boolean
                ' conversion.
                If (Data(0) And _
                      &H1) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H1
                Else
                    Data(0) = Data(0) And &HFE
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property DAC2Enable() As Boolean
            Get
                If (Data(0) And _
                      &H2) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H2
                Else
                    Data(0) = Data(0) And &HFD
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property BackLight() As Boolean
            Get
                If (Data(0) And _
                      &H4) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H4
                Else
                    Data(0) = Data(0) And &HFB
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property Pt100Enable() As Boolean
            Get
                If (Data(0) And _
                      &H8) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H8
                Else
                    Data(0) = Data(0) And &HF7
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property HC2Enable() As Boolean
            Get
                If (Data(0) And _
                      &H10) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H10
                Else
                    Data(0) = Data(0) And &HEF
                End If
            End Set
        End Property
        <Category("MFG-Bits")> _
        Public Property PCBTempMonitoringEnable() As Boolean
            Get
                If (Data(0) And _
                      &H20) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H20
                Else
                    Data(0) = Data(0) And &HDF
                End If
            End Set
        End Property

        <Category("ADC")> _
            Public Property ADCCurrentEnable() As Boolean
            Get
                If (Data(0) And _
                      &H80) > 0 Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(0) = Data(0) Or &H80
                Else
                    Data(0) = Data(0) And &H7F
                End If
            End Set
        End Property

        <Category("ADC")> _
         Public Property ADCRefVoltage() As UInt16
            Get
                ' Unsigned 16-bit value at offsets 34..35 (MFG_ADCRefVoltage). The setter copies
                ' both BitConverter bytes with Array.Copy.
                Return BitConverter.ToUInt16(Data, 34)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes((value)), 0, Data, 34, 2)
            End Set
        End Property

#End Region

        <Category("MFG")> _
        Public Property IDChar() As Char

            Get
                ' Converts the single byte at MFG_ID (offset 2) with Chr; the setter stores Asc of
                ' the character.
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal value As Char)
                Data(eAdr.MFG_ID) = Asc(value)
            End Set
        End Property


        <Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                ' Raw byte at offset 3.
                Return Data(eAdr.MFG_Device)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_Device) = Value
            End Set
        End Property
        <Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' Twelve ASCII characters at offsets 4..15, trimmed on read. The setter pads with
                ' blanks and cuts to 12.
                Return (New ASCIIEncoding()).GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 12, Data, eAdr.MFG_Name)
            End Set
        End Property

        <Category("MFG")> _
        Public Property PressSensorTyp() As Byte
            Get
                ' Byte 16, the last byte included in a WRITE_FILE_RELEVANT write.
                Return Data(eAdr.MFG_PressSensorTyp)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_PressSensorTyp) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                ' Literal offset 17 equals eAdr.MFG_HWVersion, which the setter uses.
                Return Data(17)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_HWVersion) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdDate() As DateTime
            Get
                ' UInt32 at offsets 18..21 counting 5-second steps from its own base DateTime,
                ' which differs from the base of the FDA dates. seconds * 5 is computed as Long.
                ' There is no all-ones special case here.
                Dim seconds As UInt32 = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)
                Return New DateTime(2007, 1, 1).AddSeconds(seconds * 5)
            End Get
            Set(ByVal Value As DateTime)
                ' Integer division with \ truncates, so a time 507 seconds after the base stores
                ' 101, and reading it back gives 505 seconds. A time before the base makes the
                ' count negative, and CUInt throws.
                Dim bytes() As Byte = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2007, 1, 1), Value) \ 5))
                Data(eAdr.MFG_ProdDate) = bytes(0)
                Data(eAdr.MFG_ProdDate + 1) = bytes(1)
                Data(eAdr.MFG_ProdDate + 2) = bytes(2)
                Data(eAdr.MFG_ProdDate + 3) = bytes(3)
            End Set
        End Property

        <Category("MFG")> _
         Public Property ProdID() As Byte
            Get
                ' Single byte at offset 22, between ProdDate and SerialNumber.
                Return Data(eAdr.MFG_ProdID)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_ProdID) = Value
            End Set
        End Property

        <Category("MFG")> _
         Public ReadOnly Property ProdIDString() As String
            Get
                ' Joins ProdID and the production time, as seconds since the ProdDate base padded
                ' to ten digits. ProdID 3 with a stored count of 100 gives "3-0000000500", and the
                ' seconds part is always a multiple of 5.
                Return CType(ProdID, String) & "-" & _
                Format(DateDiff(DateInterval.Second, New DateTime(2007, 1, 1), ProdDate), "0000000000")
            End Get
        End Property

        <Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' Ten characters at offsets 23..32, trimmed of blanks on read.
                Return (New ASCIIEncoding()).GetString(Data, eAdr.MFG_SerialNr, 10).Trim
            End Get
            Set(ByVal value As String)
                ' Left-pads with '0', so "1234" is stored as "0000001234". Input longer than ten
                ' characters is cut to its first ten.
                value = value.PadLeft(10, "0"c)
                Call (New ASCIIEncoding()).GetBytes(value, 0, 10, Data, eAdr.MFG_SerialNr)
            End Set
        End Property
        ''' <summary>
        ''' Not part of Data; only held for the caller.
        ''' </summary>
        Private m_FileVersion As String
        <Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal value As String)
                m_FileVersion = value
            End Set
        End Property
    End Class

#End Region

    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class LanguageData
        Implements IWriteProperty

        ''' <summary>
        ''' Version and Device are only stored in fields. GetData reads just the language name and
        ''' the two text arrays.
        ''' </summary>
        <Category("Info")> Private m_Version As String

        Public Property Version() As String
            Get
                Return m_Version
            End Get
            Set(ByVal value As String)
                m_Version = value
            End Set
        End Property

        <Category("Info")> Private m_Device As String

        Public Property Device() As String
            Get
                Return m_Device
            End Get
            Set(ByVal value As String)
                m_Device = value
            End Set
        End Property

        <Category("Info")> Private m_Language As String

        Public Property Language() As String
            Get
                Return m_Language
            End Get
            Set(ByVal value As String)
                m_Language = value
            End Set
        End Property

        ''' <summary>
        ''' Twenty-one-character messages. GetData places message x at byte 12 + 21 * x, after the
        ''' 12-byte language name.
        ''' </summary>
        <Category("Data")> Private m_Text21() As String
        Public Property Text_21Chars() As String()
            Get
                Return m_Text21
            End Get
            Set(ByVal value As String())
                m_Text21 = value
            End Set
        End Property

        ''' <summary>
        ''' Ten-character messages, placed after all 21-character ones.
        ''' </summary>
        <Category("Data")> Private m_Text10() As String

        Public Property Text_10Char() As String()
            Get
                Return m_Text10
            End Get
            Set(ByVal value As String())
                m_Text10 = value
            End Set
        End Property

        Public Sub New()
            ' Upper bounds 49 and 20 give 50 and 21 elements, all Nothing until assigned. GetData
            ' later replaces each Nothing with a blank.
            ReDim m_Text10(49)
            ReDim m_Text21(20)
        End Sub

        ''' <summary>
        ''' Device address &amp;H400 = 1024, where block 0 of the language data starts.
        ''' </summary>
        Protected Const ADDRESS As Integer = &H400

        ''' <summary>
        ''' Packs the name and messages into one byte buffer and cuts it into 26-byte blocks
        ''' addressed from 1024. With default sizes, b's upper bound is 21 * 21 + 50 * 10 + 11 =
        ''' 952, i.e. 953 bytes: the name at 0..11, the 21-character messages at 12..452 and the
        ''' 10-character messages at 453..952.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            'Eine Parameterübergabe (String) wäre hier bessere evtl. Kombination beider Strings

            Dim b(m_Text21.Length * 21 + m_Text10.Length * 10 + 11) As Byte
            Dim t As String
            ' Fix(952 / 26) = 36 gives indexes 0..36, i.e. 37 blocks spanning 962 slots. The last
            ' block starts at byte 936 and carries only the 17 remaining bytes.
            Dim str(Fix((b.Length - 1) / 26)) As String
            Dim x, y As Integer
            Dim CMD As Integer
            Dim enc As New ASCIIEncoding
            Dim s As String

            'Prepare Data:
            'Languagename:
            t = m_Language.PadRight(12)
            ' m_Language must be set before GetData; a Nothing name makes the PadRight above throw
            ' NullReferenceException, which nothing here catches. Names longer than 12 characters
            ' are cut to 12.
            enc.GetBytes(t, 0, 12, b, 0)
            '21-stellige Meldungen:
            For x = 0 To m_Text21.Length - 1
                ' Nothing entries are replaced inside the stored array itself, so calling GetData
                ' also changes what Text_21Chars returns.
                If m_Text21(x) Is Nothing Then m_Text21(x) = " "
                t = m_Text21(x).PadRight(21)
                ' Message x fills 21 bytes from 12 + 21 * x, so message 2 occupies bytes 54..74.
                ' Longer texts are cut to 21 characters.
                enc.GetBytes(t, 0, 21, b, 12 + x * 21)
            Next
            '10-stellige Meldungen:
            For x = 0 To m_Text10.Length - 1
                If m_Text10(x) Is Nothing Then m_Text10(x) = " "
                t = m_Text10(x).PadRight(10)
                ' Ten-character message x starts at Text21.Length * 21 + 12 + 10 * x, which is 453
                ' + 10 * x with the default sizes, so a different Text21 size shifts all of these
                ' offsets.
                enc.GetBytes(t, 0, 10, b, m_Text21.Length * 21 + 12 + x * 10)
            Next
            'Prepare CMD:
            For x = 0 To str.Length - 1
                ' Block x targets device address 1024 + 26 * x, so block 1 begins with "0;1050;".
                CMD = ADDRESS + x * 26
                s = "0;" & Format(CMD, "0000") & ";"
                For y = 0 To 25
                    ' Stops the final, shorter block at the end of the buffer.
                    If x * 26 + y >= b.Length Then Exit For
                    s &= Format(b(x * 26 + y), "000") & ";"
                Next
                str(x) = s
            Next
            ' Unlike the other GetData methods, no Try surrounds this one, so failures propagate
            ' to the caller.
            GetData = str
        End Function

        'Wird woanders verwendet im WriteCommand

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Uses the same size formula as GetData's block array, so replacing the text
                ' arrays through their setters keeps the "EWR" count equal to the block count (37
                ' with defaults). No "TST" entry follows the language blocks.
                Dim cmds(Fix((m_Text21.Length * 21 + m_Text10.Length * 10 + 11) / 26)) As String
                Dim i As Integer
                For i = 0 To cmds.Length - 1
                    cmds(i) = "EWR"
                Next
                WriteCommand = cmds
            End Get
        End Property
    End Class

#Region "Class InternalData"

    <Serializable()> _
    <TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class DeviceFDAInfo
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Forty bytes: five pairs of a 4-byte date and a 4-byte ID.
        ''' </summary>
        Protected Const LENGTH As Integer = &H28
        Protected Data() As Byte
        Public Sub New()
            ReDim Data(LENGTH - 1)
        End Sub
#Region "Properties FDA"
        Public Property UpdateDate() As System.DateTime
            Get
                ' Same encoding as DeviceProperties.FDADate: a UInt32 count of 5-second steps from
                ' the code's base DateTime at offsets 0..3, with all-ones read as 0.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, 0)
                If i = UInt32.MaxValue Then i = 0
                ' Assigning to the property name inside its own Get sets the return value; it does
                ' not call the setter.
                UpdateDate = New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As System.DateTime)
                ' The division rounds to the nearest 5-second step through CUInt, and times before
                ' the base throw OverflowException.
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 0, 4)
            End Set
        End Property

        Public Property UpdateID() As Integer
            Get
                ' Signed 32-bit ID at offsets 4..7, paired with UpdateDate.
                Return BitConverter.ToInt32(Data, 4)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 4, 4)
            End Set
        End Property

        Public Property OriginalPressureAdjustDate() As System.DateTime
            Get
                ' Offsets 8 and 12 hold the original pressure adjustment date and ID, 16 and 20
                ' the original PT100 pair, 24 and 28 the pressure pair, and 32 and 36 the PT100
                ' pair. All dates use the same encoding.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, 8)
                If i = UInt32.MaxValue Then i = 0
                Return New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As System.DateTime)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 8, 4)
            End Set
        End Property

        Public Property OriginalPressureAdjustID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 12)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 12, 4)
            End Set
        End Property

        Public Property OriginalPT100AdjustDate() As System.DateTime
            Get
                Dim i As UInt32 = BitConverter.ToUInt32(Data, 16)
                If i = UInt32.MaxValue Then i = 0
                Return New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As System.DateTime)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 16, 4)
            End Set
        End Property

        Public Property OriginalPT100AdjustID() As Integer
            Get
                Return (BitConverter.ToInt32(Data, 20))
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 20, 4)
            End Set
        End Property

        Public Property PressureAdjustDate() As System.DateTime
            Get
                Dim i As UInt32 = BitConverter.ToUInt32(Data, 24)
                If i = UInt32.MaxValue Then i = 0
                Return New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As System.DateTime)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 24, 4)
            End Set
        End Property

        Public Property PressureAdjustID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 28)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 28, 4)
            End Set
        End Property

        Public Property PT100AdjustDate() As System.DateTime
            Get
                Dim i As UInt32 = BitConverter.ToUInt32(Data, 32)
                If i = UInt32.MaxValue Then i = 0
                Return New DateTime(2000, 1, 1).AddSeconds(i * 5)
            End Get
            Set(ByVal value As System.DateTime)
                Array.Copy(BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1), value) / 5)), 0, Data, 32, 4)
            End Set
        End Property

        Public Property PT100AdjustID() As Integer
            Get
                Return BitConverter.ToInt32(Data, 36)
            End Get
            Set(ByVal value As Integer)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, 36, 4)
            End Set
        End Property

#End Region

#Region "Read/Writ"

        Public ReadOnly Property ReadCommand() As String
            Get

                ' Address 214 and length 40 are literals here; the length equals LENGTH.
                Return "ERD 0;214;040;"

            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Two "EWR" entries, one for each of GetData's two blocks.
                Dim cmds(1) As String
                Dim i As Integer
                For i = 0 To cmds.Length - 1
                    cmds(i) = "EWR"
                Next
                WriteCommand = cmds
            End Get
        End Property

        ''' <summary>
        ''' Daten in die Property-Klasse einlesen
        ''' </summary>
        ''' <param name="DataString"></param>
        ''' <remarks></remarks>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' There is no length check. One byte is copied per value from offset 0, and more than
            ' 40 values throw inside the loop. The handler reports that failure, with the bytes
            ' before it already written.
            Dim pos As Integer
            Try
                Dim ReadData() As String = DataString.Split(";"c)
                For pos = 0 To ReadData.Length - 2
                    Data(pos) = CByte(ReadData(pos))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Daten für den Empfang aufbereiten
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim DataString(1) As String
            Dim j As Integer
            ' Block 0 carries bytes 0..26 at address 214.
            DataString(0) = "0;214;"
            For j = 0 To 26
                DataString(0) &= Format(Data(j), "000") & ";"
            Next

            ' Block 1 starts at 241 = 214 + 27 and carries the remaining 13 bytes, 27..39. Both
            ' addresses are literals and must be changed together.
            DataString(1) = "0;241;"
            For j = 27 To 39
                DataString(1) &= Format(Data(j), "000") & ";"
            Next

            Return DataString

        End Function
#End Region

    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceCalibrationData
        Implements IReadProperty
        Implements IWriteProperty
        Protected Data() As Byte
        ''' <summary>
        ''' Device address &amp;HA0 = 160. LENGTH &amp;H24 = 36 covers sixteen UInt16 DAC values
        ''' (0..31) and two Int16 load factors (32..35).
        ''' </summary>
        Protected Const ADDRESS As Integer = &HA0
        Protected Const LENGTH As Integer = &H24

#Region " AD-FIX OUT1 / OUT2 "
        <Category("DAC")> _
            Public Property Out1_1V_Low() As UInt16

            Get
                ' Each DAC calibration value is an unsigned 16-bit count at its eAdr offset.
                ' Within each range the order is Out1 Low, Out1 High, Out2 Low, Out2 High, two
                ' bytes apart. The ranges start at 0 (1V), 8 (5V), 16 (10V) and 24 (20mA).
                Return BitConverter.ToUInt16(Data, eAdr.Out1_1_Low)

            End Get
            Set(ByVal value As UInt16)
                ' bdac(0) goes to the lower offset, matching what ToUInt16 reads back on the same
                ' host.
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_1_Low) = bdac(0)
                Data(eAdr.Out1_1_Low + 1) = bdac(1)
            End Set
        End Property
        <Category("DAC")> _
         Public Property Out1_1V_High() As UInt16

            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_1_High)

            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_1_High) = bdac(0)
                Data(eAdr.Out1_1_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
            Public Property Out2_1V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_1_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_1_Low) = bdac(0)
                Data(eAdr.Out2_1_Low + 1) = bdac(1)
            End Set
        End Property


        <Category("DAC")> _
            Public Property Out2_1V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_1_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_1_High) = bdac(0)
                Data(eAdr.Out2_1_High + 1) = bdac(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_5V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_5_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_5_Low) = bdac(0)
                Data(eAdr.Out1_5_Low + 1) = bdac(1)
            End Set
        End Property


        <Category("DAC")> _
            Public Property Out1_5V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_5_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_5_High) = bdac(0)
                Data(eAdr.Out1_5_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
            Public Property Out2_5V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_5_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_5_Low) = bdac(0)
                Data(eAdr.Out2_5_Low + 1) = bdac(1)
            End Set
        End Property
        <Category("DAC")> _
            Public Property Out2_5V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_5_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_5_High) = bdac(0)
                Data(eAdr.Out2_5_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
            Public Property Out1_10V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_10_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_10_Low) = bdac(0)
                Data(eAdr.Out1_10_Low + 1) = bdac(1)
            End Set
        End Property


        <Category("DAC")> _
            Public Property Out1_10V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_10_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_10_High) = bdac(0)
                Data(eAdr.Out1_10_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
            Public Property Out2_10V_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_10_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_10_Low) = bdac(0)
                Data(eAdr.Out2_10_Low + 1) = bdac(1)
            End Set
        End Property
        <Category("DAC")> _
            Public Property Out2_10V_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_10_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_10_High) = bdac(0)
                Data(eAdr.Out2_10_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
         Public Property Out1_20mA_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_20_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_20_Low) = bdac(0)
                Data(eAdr.Out1_20_Low + 1) = bdac(1)
            End Set
        End Property


        <Category("DAC")> _
            Public Property Out1_20mA_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out1_20_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out1_20_High) = bdac(0)
                Data(eAdr.Out1_20_High + 1) = bdac(1)
            End Set
        End Property

        <Category("DAC")> _
            Public Property Out2_20mA_Low() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_20_Low)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_20_Low) = bdac(0)
                Data(eAdr.Out2_20_Low + 1) = bdac(1)
            End Set
        End Property
        <Category("DAC")> _
            Public Property Out2_20mA_High() As UInt16
            Get
                Return BitConverter.ToUInt16(Data, eAdr.Out2_20_High)
            End Get
            Set(ByVal value As UInt16)
                Dim bdac() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.Out2_20_High) = bdac(0)
                Data(eAdr.Out2_20_High + 1) = bdac(1)
            End Set
        End Property

        <Category("Load")> _
         Public Property Load1Factor() As Short
            Get
                ' Signed 16-bit factor at offsets 32..33; Load2Factor uses 34..35.
                Return BitConverter.ToInt16(Data, eAdr.Load1Komp)
            End Get
            Set(ByVal Value As Short)
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(eAdr.Load1Komp) = X(0)
                Data(eAdr.Load1Komp + 1) = X(1)
            End Set
        End Property

#End Region
        ''' <summary>
        ''' Selects the output for the adjust helpers: 0 means the Out1 slots, and any other value
        ''' means Out2. This field and the three Adjust fields below are not in Data, so GetData
        ''' never writes them.
        ''' </summary>
        Private m_DACNummer As Integer

        <Category("Adjust")> _
        Public Property DACNumber() As Integer
            Get
                Return m_DACNummer
            End Get
            Set(ByVal value As Integer)
                m_DACNummer = value
            End Set
        End Property

        ''' <summary>
        ''' Range used by the adjust helpers. Its enum value also indexes the range tables in
        ''' CalcDACAdjust, so it must stay within 0..4.
        ''' </summary>
        Private m_Endstufe As DeviceCalibrationData.eEndstufe
        <Category("Adjust")> _
         Public Property Endstufe() As DeviceCalibrationData.eEndstufe
            Get
                Return m_Endstufe
            End Get
            Set(ByVal value As DeviceCalibrationData.eEndstufe)
                m_Endstufe = value
            End Set
        End Property
        ''' <summary>
        ''' Lower reference reading for CalcDACAdjust, paired with the current low DAC count. It
        ''' must differ from MesswertOben for a usable slope.
        ''' </summary>
        Private m_MesswertUnten As Single
        <Category("Adjust")> _
        Public Property MesswertUnten() As Single
            Get
                Return m_MesswertUnten
            End Get
            Set(ByVal value As Single)
                m_MesswertUnten = value
            End Set
        End Property
        ''' <summary>
        ''' Upper reference reading for CalcDACAdjust, paired with the current high DAC count.
        ''' </summary>
        Private m_MesswertOben As Single
        <Category("Adjust")> _
            Public Property MesswertOben() As Single
            Get
                Return m_MesswertOben
            End Get
            Set(ByVal value As Single)
                m_MesswertOben = value
            End Set
        End Property
        <Category("Load")> _
         Public Property Load2Factor() As Short
            Get
                ' Signed 16-bit factor at offsets 34..35, the last two bytes of the image.
                Return BitConverter.ToInt16(Data, eAdr.Load2Komp)
            End Get
            Set(ByVal Value As Short)
                Dim X() As Byte = BitConverter.GetBytes(Value)
                Data(eAdr.Load2Komp) = X(0)
                Data(eAdr.Load2Komp + 1) = X(1)
            End Set
        End Property


        ''' <summary>
        ''' Values 0..4. Zweileiter reads and writes the same slots as Endstufe_20mA, but
        ''' CalcDACAdjust gives it 4000 instead of 0 as the zero point.
        ''' </summary>
        Public Enum eEndstufe
            Endstufe_1V
            Endstufe_5V
            Endstufe_10V
            Endstufe_20mA
            Zweileiter
        End Enum

#Region "Read/Write"
        Public Overridable ReadOnly Property ReadCommand() As String
            Get
                ' Yields "ERD 0;160;036;" from ADDRESS and LENGTH.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' EWR, EWR, TST: one entry for each of GetData's three strings, with "TST" at the
                ' index of "18;".
                Dim cmds As New List(Of String)

                cmds.Add("EWR")
                cmds.Add("EWR")
                cmds.Add("TST")
                Return cmds.ToArray
            End Get
        End Property
        ''' <summary>
        ''' Daten in die Property-Klasse einlesen
        ''' </summary>
        ''' <param name="DataString"></param>
        ''' <remarks></remarks>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                ' Same parsing as the other regions, without a length check. A reply with more
                ' than 36 values throws after the first 36 bytes are written.
                Dim ReadData() As String = DataString.Split(";"c)
                For pos As Integer = 0 To ReadData.Length - 2
                    Data(pos) = CByte(ReadData(pos))

                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Daten für den Empfang aufbereiten
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Function GetData() As String() Implements IWriteProperty.GetData
            ' Three strings: bytes 0..26 at address 160, bytes 27..35 at 187, and "18;". 18 is the
            ' value of eTest.SoftwareInit in DeviceTest.
            Dim DataString(2) As String
            ' In 26 Byte Blöcke aufteilen
            DataString(0) = "0;" & Format(ADDRESS, "000") & ";"
            For j As Integer = 0 To 26
                DataString(0) += Format(Data(j), "000") & ";"
            Next

            ' 187 is a literal equal to ADDRESS + 27 only while ADDRESS stays &HA0.
            DataString(1) = "0;" & Format(187, "000") & ";"
            For j As Integer = 27 To 35
                DataString(1) &= Format(Data(j), "000") & ";"
            Next

            DataString(2) = "18;"
            Return DataString
        End Function
#End Region

#Region " ADC "
        ''' <summary>
        ''' Offsets into Data used by the calibration properties. Load1Komp and Load2Komp at 32 and
        ''' 34 end the 36-byte image.
        ''' </summary>
        Enum eAdr
            Out1_1_Low = &H0
            Out1_1_High = &H2
            Out2_1_Low = &H4
            Out2_1_High = &H6

            Out1_5_Low = &H8
            Out1_5_High = &HA
            Out2_5_Low = &HC
            Out2_5_High = &HE

            Out1_10_Low = &H10
            Out1_10_High = &H12
            Out2_10_Low = &H14
            Out2_10_High = &H16

            Out1_20_Low = &H18
            Out1_20_High = &H1A
            Out2_20_Low = &H1C
            Out2_20_High = &H1E

            Load1Komp = &H20
            Load2Komp = &H22
        End Enum

        Public Sub New()
            ' Allocates 36 zero bytes. The adjust fields start at 0, i.e. DACNumber 0 (Out1) and
            ' Endstufe_1V.
            ReDim Data(LENGTH - 1)

        End Sub

        ''' <summary>
        ''' Stretches the current low and high DAC counts of the selected output and range so that
        ''' they map to the range's zero and full-scale points. It returns True after storing both
        ''' counts. It returns False without storing anything when a result leaves 0..65535, and
        ''' False on any exception.
        ''' </summary>
        Function CalcDACAdjust() As Boolean 'Berechnung (Hardware- , Software-Adjust) des Endbereichs
            Dim RPM As Single, LPM As Single, Puffer As Single
            ' Full-scale and zero-point targets indexed by the eEndstufe value. Index 4
            ' (Zweileiter) keeps index 3's full scale of 20000 but starts at 4000.
            Dim EndBereichArr() As Single = {1000, 5000, 10000, 20000, 20000}
            Dim NullBereichArr() As Single = {0, 0, 0, 0, 4000}
            CalcDACAdjust = True
            Try
                LPM = GetLowValue() '0.1  mA
                RPM = GetHighValue() '16,23  mA
                ' Puffer is the DAC-count change per unit of reading between the two reference
                ' points. If the two readings are equal, the Single division yields Infinity or
                ' NaN instead of throwing: an infinite result is rejected below, and a NaN reaches
                ' the Integer conversion, which throws and ends up in the Catch.
                Puffer = (RPM - LPM) / (MesswertOben - MesswertUnten)
                ' Extrapolates the high count up to full scale, and the next line extrapolates the
                ' low count down to the zero point. For Endstufe_10V (index 2), counts 1000 and
                ' 60000 with readings 100 and 9500 give Puffer = 59000 / 9400 ≈ 6.277, RPM ≈ 60000
                ' + 6.277 × 500 ≈ 63138 and LPM ≈ 1000 − 6.277 × 100 ≈ 372.
                RPM += (Puffer * (EndBereichArr(CInt(Endstufe)) - MesswertOben))
                LPM -= Puffer * (MesswertUnten - NullBereichArr(CInt(Endstufe)))
                ' Rejects results that would not fit an unsigned 16-bit count. Nothing has been
                ' written at this point, so the stored values stay as they were.
                If RPM > Math.Pow(2, 16) - 1 Then Return False
                If LPM < 0 Then Return False
                ' The Single results are rounded to Integer when passed. The low value is stored
                ' first, so if SetHighValue throws afterwards the new low count stays in Data
                ' although the function returns False.
                SetLowValue(LPM)
                SetHighValue(RPM)
                Return True
            Catch ex As System.OverflowException
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the low count for the output chosen by DACNumber and the range chosen by
        ''' Endstufe. An Endstufe outside the enum matches no branch, so the function returns the
        ''' Integer default 0.
        ''' </summary>
        Function GetLowValue() As Integer 'rechnet in Byte um
            If Me.DACNumber = 0 Then
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Return Out1_1V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Return Out1_5V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Return Out1_10V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Return Out1_20mA_Low
                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Return Out1_20mA_Low
                End If
            Else
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Return Out2_1V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Return Out2_5V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Return Out2_10V_Low
                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Return Out2_20mA_Low
                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Return Out2_20mA_Low
                End If
            End If
        End Function

        ''' <summary>
        ''' Mirror of GetLowValue for the High slots, with the same default of 0 for an unknown
        ''' range.
        ''' </summary>
        Function GetHighValue() As Integer 'rechnet in Byte um
            If Me.DACNumber = 0 Then
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Return Out1_1V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Return Out1_5V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Return Out1_10V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Return Out1_20mA_High

                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Return Out1_20mA_High

                End If
            Else
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Return Out2_1V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Return Out2_5V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Return Out2_10V_High

                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Return Out2_20mA_High

                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Return Out2_20mA_High

                End If
            End If
        End Function

        ''' <summary>
        ''' Writes into the same slot GetLowValue reads, so CalcDACAdjust updates the pair it
        ''' started from. Assigning the Integer to a UInt16 property throws for values outside
        ''' 0..65535, and an unknown Endstufe writes nothing.
        ''' </summary>
        Sub SetLowValue(ByVal lowValue As Integer)
            If Me.DACNumber = 0 Then
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Out1_1V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Out1_5V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Out1_10V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Out1_20mA_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Out1_20mA_Low = lowValue
                End If
            Else
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Out2_1V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Out2_5V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Out2_10V_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Out2_20mA_Low = lowValue
                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Out2_20mA_Low = lowValue
                End If
            End If
        End Sub

        ''' <summary>
        ''' Mirror of SetLowValue for the High slots.
        ''' </summary>
        Sub SetHighValue(ByVal highValue As Integer)
            If Me.DACNumber = 0 Then
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Out1_1V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Out1_5V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Out1_10V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Out1_20mA_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Out1_20mA_High = highValue

                End If
            Else
                If Me.Endstufe = eEndstufe.Endstufe_1V Then
                    Out2_1V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_5V Then
                    Out2_5V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_10V Then
                    Out2_10V_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Endstufe_20mA Then
                    Out2_20mA_High = highValue

                End If
                If Me.Endstufe = eEndstufe.Zweileiter Then
                    Out2_20mA_High = highValue

                End If
            End If
        End Sub
        ''' <summary>
        ''' CShort throws OverflowException outside −32768..32767. DACNumber 0 selects Load1Factor,
        ''' and any other value selects Load2Factor.
        ''' </summary>
        Sub SetLoadFactor(ByVal value As Integer)
            If DACNumber = 0 Then
                Load1Factor = CShort(value)

            Else
                Load2Factor = CShort(value)

            End If
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' Byte image of 34 bytes at device address 270. Eight Singles at offsets 0..31 hold offset and
    ''' gain pairs, followed by the address byte at 32 and the write-protection byte at 33. It uses
    ''' the same SetData, GetData and WriteCommand pattern as the other regions.
    ''' </summary>
    Public Class InternalData
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' Offset-Wert für Pressure (R-Rag)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Pressure")> _
         Public Property PressureOffsetRag() As Single
            Get
                ' Offsets come from eAdr: the Rag values sit at 0, 4, 8 and 12 and the User values
                ' at 16, 20, 24 and 28, each four bytes in host byte order.
                Return BitConverter.ToSingle(Data, eAdr.PressureOffsetRag)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.PressureOffsetRag, 4)
            End Set
        End Property
        ''' <summary>
        ''' Gain-Wert für Pressure (R-Rag)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Pressure")> _
         Public Property PressureGainRag() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.PressureGainRag)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.PressureGainRag, 4)
            End Set
        End Property

        ''' <summary>
        ''' Offset-Wert für Temp (R-Rag)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Temp")> _
        Public Property TempOffsetRag() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.TempOffsetRag)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.TempOffsetRag, 4)
            End Set
        End Property
        ''' <summary>
        ''' Gain-Wert für Temp (R-Rag)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Temp")> _
         Public Property TempGainRag() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.TempGainRag)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.TempGainRag, 4)
            End Set
        End Property


        ''' <summary>
        ''' Offset-Wert für Pressure (R-User)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Pressure")> _
        Public Property PressureOffsetUser() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.PressureOffsetUser)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.PressureOffsetUser, 4)
            End Set
        End Property
        ''' <summary>
        ''' Gain-Wert für Pressure (R-User)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Pressure")> _
         Public Property PressureGainUser() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.PressureGainUser)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.PressureGainUser, 4)
            End Set
        End Property


        ''' <summary>
        ''' Offset-Wert für Temp (R-User)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Temp")> _
        Public Property TempOffsetUser() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.TempOffsetUser)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.TempOffsetUser, 4)
            End Set
        End Property
        ''' <summary>
        ''' Gain-Wert für Temp (R-User)
        ''' </summary>
        ''' <remarks></remarks>
        <Category("Temp")> _
         Public Property TempGainUser() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.TempGainUser)
            End Get
            Set(ByVal Value As Single)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.TempGainUser, 4)
            End Set
        End Property

        ''' <summary>
        '''    Geräteadresse
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Address() As Byte
            Get
                ' Single byte at offset 32.
                Return Data(eAdr.Address)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.Address) = Value
            End Set
        End Property
        ''' <summary>
        ''' Schreibschutz
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Nur schreiben wenn = 0</remarks>
        Public Property WriteProtection() As Byte
            Get
                ' Single byte at offset 33, the last byte of the image.
                Return Data(eAdr.WriteProtection)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.WriteProtection) = Value
            End Set
        End Property

#Region "Read/Write"
        ''' <summary>
        ''' Device address &amp;H10E = 270; LENGTH &amp;H22 = 34 covers offsets 0..33.
        ''' </summary>
        Const DATAADDRESS As Integer = &H10E
        Const LENGTH As Integer = &H22
        ''' <summary>
        ''' Declared after the properties that use it; field order does not affect them.
        ''' </summary>
        Protected Data() As Byte

        Enum eAdr
            PressureOffsetRag = &H0
            PressureGainRag = &H4
            TempOffsetRag = &H8
            TempGainRag = &HC
            PressureOffsetUser = &H10
            PressureGainUser = &H14
            TempOffsetUser = &H18
            TempGainUser = &H1C
            Address = &H20
            WriteProtection = &H21
        End Enum
        Public Sub New()
            ReDim Data(LENGTH - 1)
        End Sub
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Yields "ERD 0;270;034;".
                Return "ERD 0;" & Format(DATAADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Three entries for GetData's three strings. The loop fills indexes 0 and 1, and
                ' index 2 gets "TST".
                Dim cmds(2) As String
                Dim i As Integer
                For i = 0 To cmds.Length - 2
                    cmds(i) = "EWR"
                Next
                cmds(2) = "TST"
                WriteCommand = cmds
            End Get
        End Property

        ''' <summary>
        ''' Daten in die Property-Klasse einlesen
        ''' </summary>
        ''' <param name="DataString"></param>
        ''' <remarks></remarks>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim pos As Integer
            Try
                Dim ReadData() As String = DataString.Split(";"c)
                ' Copies one byte per value from offset 0 with no length check. More than 34
                ' values throw after the first 34 are written, and the handler reports it.
                For pos = 0 To ReadData.Length - 2
                    Data(pos) = CByte(ReadData(pos))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Daten für den Empfang aufbereiten
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim DataString(2) As String
            Try
                Dim pos As Integer
                ' In 26 Byte Blöcke aufteilen

                DataString(0) = "0;270;"
                For pos = 0 To 26
                    DataString(0) &= Format(Data(pos), "000") & ";"
                Next

                ' Block 1 starts at 297 = 270 + 27 and carries bytes 27..33. Both addresses are
                ' literals, so they must follow DATAADDRESS by hand.
                DataString(1) = "0;297;"
                For pos = 27 To 33
                    DataString(1) &= Format(Data(pos), "000") & ";"
                Next

                ' Final entry "18;", paired by index with "TST".
                DataString(2) = "18;"
                Return DataString
            Catch ex As Exception
                ' After a caught exception, the function ends without a Return and yields Nothing.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Function
#End Region

    End Class

#End Region

#Region "Test"
    ''' <summary>
    ''' Holds the reply to "RDSX" as text fields read by position: 0 EEPROM write protection, 1
    ''' display, 2 output stage, 3 output-stage enable, 4 language, 5 power-up time, 6 write
    ''' protection, 7 password.
    ''' </summary>
    Public Class DeviceStatusInfo
        Implements IReadProperty

        Dim Data() As String
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Replaces the whole array with the split reply. Fewer than eight parts are padded
            ' with Nothing entries so every index the properties read exists, while extra parts
            ' are kept but never read.
            Data = DataString.Split(";"c)
            If Data.Length < 8 Then ReDim Preserve Data(7)
        End Sub

        Public Sub New()
            ' Defaults before any reply: "0" for the numeric fields and "?" for output stage,
            ' language and password.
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

        Public ReadOnly Property ReadCommand() As String
            Get
                Return "RDSX"
            End Get
        End Property


        <Category("Device")> _
               Public ReadOnly Property EepromWriteProtection() As Integer
            Get
                ' Val reads the leading number of field 0 and gives 0 for text without one.
                Return Val(Data(0))
            End Get
        End Property
        <Category("Device")> _
         Public ReadOnly Property Display() As Boolean
            Get
                ' Only the exact text "1" counts as True; "01", " 1" or a missing field read
                ' False.
                If Data(1) = "1" Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
         Public ReadOnly Property Endstufe() As String
            Get
                ' Codes 1..5 from this class's eEndstufe map to range labels, so "3" gives
                ' "0..10V". A code of 0, an unknown code or non-numeric text leaves "?". These
                ' codes are one higher than DeviceProperties.eEndstufe.
                Dim R As String = "?"
                If Val(Data(2)) = eEndstufe.Endstufe_1V Then R = "0..1V"
                If Val(Data(2)) = eEndstufe.Endstufe_5V Then R = "0..5V"
                If Val(Data(2)) = eEndstufe.Endstufe_10V Then R = "0..10V"
                If Val(Data(2)) = eEndstufe.Endstufe0_20mA Then R = "0..20mA"
                If Val(Data(2)) = eEndstufe.Endstufe4_20mA Then R = "4..20mA"
                Return R
            End Get
        End Property
        <Category("Device")> _
         Public ReadOnly Property EndstufeEnable() As Integer
            Get
                ' Numeric value of field 3 through Val.
                Return Val(Data(3))
            End Get
        End Property

        <Category("Device")> _
         Public ReadOnly Property Language() As String
            Get
                ' Returned as received; after a short reply this may be Nothing.
                Return Data(4)
            End Get
        End Property

        <Category("Device")> _
         Public ReadOnly Property PowerupTime() As Byte
            Get
                ' Val returns a Double, and the conversion to Byte rounds fractions and throws
                ' OverflowException outside 0..255.
                Return Val(Data(5))
            End Get
        End Property

        <Category("Device")> _
         Public ReadOnly Property WriteProtect() As Boolean
            Get
                ' Field 6 counts as set only when it is exactly "1".
                If Data(6) = "1" Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
         Public ReadOnly Property Password() As String
            Get
                ' Field 7 returned as text, Nothing after a short reply.
                Return Data(7)
            End Get
        End Property

        ''' <summary>
        ''' Starts at 1, unlike the 0-based output-stage enums of the other region classes.
        ''' </summary>
        Public Enum eEndstufe
            Endstufe_1V = 1
            Endstufe_5V
            Endstufe_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum
    End Class
    Public Class DeviceTest
        Implements ITestCommand

        ''' <summary>
        ''' Numbered test commands. Members after an explicit value count up from it, so
        ''' SoftwareInit = 18, the code that the region GetData methods append as "18;". Numbers
        ''' 8..11, 14 and 16 have no member.
        ''' </summary>
        Enum eTest
            Reset = 1
            EraseEeprom
            ReadADC
            SetDAC1
            SetDAC2
            InitDAC
            ReadPort3
            TestMode = 12
            Backlight
            EnableWriteProtection = 15
            StromMessen = 17
            SoftwareInit
            Kontrast
            SetEndstufe
            SetRelais
            ResetPressureUserAdjust
            ResetPressureOrgAdjust
            OffsetAdjustPressureUser
            OffsetAdjustPressureOrg
            GainAdjustPressureUser
            GainAdjustPressureOrg
            ResetTempUserAdjust
            ResetTempOrgAdjust
            OffsetAdjustTempUser
            OffsetAdjustTempOrg
        End Enum

        <Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' Defaults to 400 for every test. Reset gives 0, EraseEeprom 4000 and StromMessen
                ' 3000, and all other members, including numbers with no member, keep 400.
                Dim l As Integer = 400
                If CInt(m_TestNumber) = eTest.Reset Then
                    l = 0
                End If
                If CInt(m_TestNumber) = eTest.EraseEeprom Then
                    l = 4000
                End If
                If CInt(m_TestNumber) = eTest.StromMessen Then
                    l = 3000
                End If
                Return l
            End Get
        End Property

        ''' <summary>
        ''' Shared by Test and TestNumber, so both views always agree. TestNumber accepts any
        ''' Integer, including numbers with no eTest member.
        ''' </summary>
        Private m_TestNumber As eTest
        Public Property Test() As eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal value As eTest)
                m_TestNumber = value
            End Set
        End Property
        <Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return m_TestNumber
            End Get
            Set(ByVal value As Integer)
                m_TestNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Free-form parameter text for the selected test, stored as given.
        ''' </summary>
        Private m_Parameter As String
        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal value As String)
                m_Parameter = value
            End Set
        End Property

        ''' <summary>
        ''' Result lines are stored as given; the class itself never fills m_TestResult.
        ''' </summary>
        Private m_TestResult() As String
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal value As String())
                m_TestResult = value
            End Set
        End Property

    End Class
#End Region

End Class
