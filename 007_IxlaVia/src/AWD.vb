' Models a measuring device whose settings live in byte arrays that mirror fixed regions of its
' memory, with typed properties that read and write slices of those arrays. Each part describes
' how to fetch its region (ReadCommand) and takes the semicolon-separated reply through SetData,
' which fills its buffer. For writing, WriteCommand gives command names and GetData gives payload
' strings of the same count and order. A WriteMode setting picks which byte range goes out. AWD
' owns one instance of each part, and DeviceTest carries a test number, parameter, result and
' delay for test commands.
Imports System.ComponentModel
Imports System.Xml.Serialization

Public Class AWD
  Inherits DeviceBase

#Region " Properiies "
  ''' <summary>
  ''' One buffer object per memory region or command set; InitProperties creates all five so callers
  ''' can use them right after construction.
  ''' </summary>
  Private m_Properties As DeviceProperties
  Private m_MFG As DeviceMFG
  Private m_CalibrationData As AdcCalibrationData
  Private m_StatusInfo As DeviceStatusInfo
  Private m_TestData As DeviceTest

  ''' <summary>
  ''' Browsable(False) keeps these parts off a PropertyGrid's top level. The setters replace the
  ''' whole part without any check, so assigning Nothing is accepted here.
  ''' </summary>
  <Browsable(False)> Public Property Properties() As DeviceProperties
    Get
      Properties = m_Properties
    End Get
    Set(ByVal Value As DeviceProperties)
      m_Properties = Value
    End Set
  End Property

  <Browsable(False)> Public Property MFG() As DeviceMFG
    Get
      MFG = m_MFG
    End Get
    Set(ByVal Value As DeviceMFG)
      m_MFG = Value
    End Set
  End Property

  <Browsable(False)> Public Property CalibrationData() As AdcCalibrationData
    Get
      CalibrationData = m_CalibrationData
    End Get
    Set(ByVal Value As AdcCalibrationData)
      m_CalibrationData = Value
    End Set
  End Property

  <Browsable(False)> Public Property StatusInfo() As DeviceStatusInfo
    Get
      StatusInfo = m_StatusInfo
    End Get
    Set(ByVal Value As DeviceStatusInfo)
      m_StatusInfo = Value
    End Set
  End Property

  <Browsable(False)> Public Property TestData() As DeviceTest
    Get
      TestData = m_TestData
    End Get
    Set(ByVal Value As DeviceTest)
      m_TestData = Value
    End Set
  End Property
#End Region

#Region " Constructor "
  ''' <summary>
  ''' Every constructor forwards to DeviceBase with a trailing 1 and then calls InitProperties, so
  ''' all five parts exist once any constructor returns.
  ''' </summary>
  Sub New()
    MyBase.New(" "c, 1)
    InitProperties()
  End Sub

  Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, _
          ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
    MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
    InitProperties()
  End Sub

  Sub New(ByVal DeviceID As Char)
    MyBase.New(DeviceID, 1)
    InitProperties()
  End Sub

  ''' <summary>
  ''' Creating fresh parts discards any buffer contents, so this should only run from the
  ''' constructors.
  ''' </summary>
  Private Sub InitProperties()
    m_Properties = New DeviceProperties
    m_MFG = New DeviceMFG
    m_CalibrationData = New AdcCalibrationData
    m_StatusInfo = New DeviceStatusInfo
    m_TestData = New DeviceTest
  End Sub
#End Region

#Region " Inner Classes "
  '******************************************************************************
  '*************************    AdcCalibrationData    ***************************
  '******************************************************************************
  <TypeConverter(GetType(ExpandableObjectConverter)) _
  , Description("ADC Faktoren")> _
  Public Class AdcCalibrationData
    Implements IReadProperty
    Implements IWriteProperty

    ''' <summary>
    ''' The region starts at device address 148 and is 8 bytes long; ReadCommand and GetData both
    ''' format these as three-digit fields.
    ''' </summary>
    Protected Const ADDRESS As Integer = 148
    Protected Const LENGTH As Integer = 8

    ''' <summary>
    ''' Holds two Singles: bytes 0-3 for HumiFactor and bytes 4-7 for TempFactor, in the byte order
    ''' BitConverter uses on this machine.
    ''' </summary>
    Protected Data As Byte() = New Byte((LENGTH) - 1) {}

    Public Property HumiFactor() As Single
      Get
        HumiFactor = BitConverter.ToSingle(Data, 0)
      End Get
      Set(ByVal Value As Single)
        ' Writes the four bytes of the Single into place without touching TempFactor's bytes 4-7.
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, 0, 4)
      End Set
    End Property
    Public Property TempFactor() As Single
      Get
        TempFactor = BitConverter.ToSingle(Data, 4)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, 4, 4)
      End Set
    End Property

    Public Overridable ReadOnly Property ReadCommand() As String
      Get
        ' With the constants this yields "ERD 0;148;008;".
        ReadCommand = "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
      End Get
    End Property

    <Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
      Get
        ' Two names for the two strings GetData returns, in the same order: "EWR" pairs with the
        ' data row and "TST" with "18;".
        WriteCommand = New String() {"EWR", "TST"}
      End Get
    End Property

    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
      Try
        ' A reply such as "10;20;30;40;50;60;70;80;" splits into nine pieces, the last one empty
        ' because of the trailing separator.
        Dim sTemp As String() = DataString.Split(CType(";", Char()))

        ' Stops one short of the last piece so the empty tail is skipped. A non-numeric or
        ' over-255 piece throws; bytes converted before it stay changed. A ninth value fails on
        ' Data(8), so only the first 8 are kept.
        For X As Integer = 0 To sTemp.Length - 2
          Data(X) = CType(sTemp(X), Byte)
        Next
      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
      End Try
    End Sub

    Public Overridable Function GetData() As String() Implements IWriteProperty.GetData
      ' Entry 0 is the memory write and entry 1 is "18;"; 18 is also the value of
      ' DeviceTest.eTest.SoftwareInit.
      Dim sData As String() = New String(1) {}
      Dim x As Integer

      ' Write Command
      sData(0) = "0;" & Format(ADDRESS, "000") & ";"
      ' Each byte becomes three digits, so bytes 1, 2, 3... give "0;148;001;002;003;..." with
      ' exactly LENGTH values.
      For x = 0 To LENGTH - 1
        sData(0) &= Format(Data(x), "000") & ";"
      Next

      ' LCD Command
      sData(1) = "18;"

      GetData = sData
    End Function

  End Class


  '******************************************************************************
  '*************************      DeviceMFG           ***************************
  '******************************************************************************
  <TypeConverter(GetType(ExpandableObjectConverter)) _
  , Description("MFG")> _
  Public Class DeviceMFG
    Implements IReadProperty
    Implements IWriteProperty

    ''' <summary>
    ''' Picks which byte ranges GetData writes and how many "EWR" names WriteCommand gives. The
    ''' default is WRITE_FILE_RELEVANT (0), and SetData switches it to WRITE_ALL.
    ''' </summary>
    Public Enum eWriteMode As Integer
      WRITE_FILE_RELEVANT
      WRITE_ALL
      WRITE_SERIALNUMBER
    End Enum
    ''' <summary>
    ''' Byte offsets into Data, which starts at device address 0. The name takes 12 bytes (4-15),
    ''' the date 4 bytes (18-21) and the serial 10 bytes (23-32).
    ''' </summary>
    Public Enum eAdr
      MFG_Reserve1 = 0
      MFG_Reserve2 = 1
      MFG_ID = 2
      MFG_Device = 3
      MFG_Name = 4
      MFG_HWVersion = 16
      MFG_HWReserve1 = 17
      MFG_ProdDate = 18
      MFG_ProdID = 22
      MFG_SerialNr = 23
    End Enum

    ''' <summary>
    ''' 33 bytes, indices 0 to 32; the serial's last byte, 23+9, is the final index.
    ''' </summary>
    Protected Data As Byte() = New Byte((&H21) - 1) {}
    ''' <summary>
    ''' Starts with an 8-character placeholder serial, which the setter pads to "00????????", and a
    ''' blank 12-character name.
    ''' </summary>
    Public Sub New()
      SerialNumber = "????????"
      DeviceName = Space(12)
    End Sub

#Region " Settings "
    Private m_WriteMode As eWriteMode
    ''' <summary>
    ''' XmlIgnore keeps the mode out of XML serialization, so a deserialized object starts in
    ''' WRITE_FILE_RELEVANT.
    ''' </summary>
    <Category("Write-Settings") _
    , XmlIgnore()> _
    Public Property WriteMode() As eWriteMode
      Get
        WriteMode = m_WriteMode
      End Get
      Set(ByVal Value As eWriteMode)
        m_WriteMode = Value
      End Set
    End Property
#End Region

#Region " Properties "
    <Category("MFG")> _
    Public Property IDChar() As Char
      Get
        ' One byte holds the character code; Chr and Asc convert in both directions.
        IDChar = Chr(Data(eAdr.MFG_ID))
      End Get
      Set(ByVal Value As Char)
        Data(eAdr.MFG_ID) = Asc(Value)
      End Set
    End Property
    <Category("MFG")> _
    Public Property DeviceType() As Byte
      Get
        DeviceType = Data(eAdr.MFG_Device)
      End Get
      Set(ByVal Value As Byte)
        Data(eAdr.MFG_Device) = Value
      End Set
    End Property

    <Category("MFG")> _
    Public Property DeviceName() As String
      Get
        Dim sAscii As New System.Text.ASCIIEncoding
        ' Decodes all 12 bytes as ASCII and trims, so trailing pad spaces from the setter
        ' disappear on read.
        DeviceName = sAscii.GetString(Data, eAdr.MFG_Name, 12).Trim
      End Get
      Set(ByVal Value As String)
        ' Shorter names are padded with spaces. GetBytes takes only the first 12 characters, so
        ' longer names are cut to 12. Non-ASCII characters are stored as '?' by ASCIIEncoding.
        Value = Value.PadRight(12)
        Dim sAscii As New System.Text.ASCIIEncoding
        sAscii.GetBytes(Value, 0, 12, Data, eAdr.MFG_Name)
      End Set
    End Property

    <Category("MFG")> _
    Public Property HWVersion() As Byte
      Get
        HWVersion = Data(eAdr.MFG_HWVersion)
      End Get
      Set(ByVal Value As Byte)
        Data(eAdr.MFG_HWVersion) = Value
      End Set
    End Property

    <Category("MFG")> _
    Public Property ProdDate() As DateTime
      Get
        ' The date is a UInt32 count of 5-second steps after a fixed tick base. Stored 12 gives
        ' base plus 60 seconds.
        Dim Seconds As UInteger = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)
        ProdDate = New DateTime(633032064000000000).AddSeconds(CLng(Seconds) * 5)
      End Get
      Set(ByVal Value As DateTime)
        ' The integer division "\" truncates, so a time 7 seconds after the base stores 1 and
        ' reads back as base plus 5 seconds. A date before the base gives a negative count, which
        ' CUInt rejects with an OverflowException.
        Dim Data_bytes As Byte() = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(633032064000000000), Value) \ 5))
        ' Copies the four bytes one by one into offsets 18-21.
        Data(eAdr.MFG_ProdDate) = Data_bytes(0)
        Data(eAdr.MFG_ProdDate + 1) = Data_bytes(1)
        Data(eAdr.MFG_ProdDate + 2) = Data_bytes(2)
        Data(eAdr.MFG_ProdDate + 3) = Data_bytes(3)
      End Set
    End Property

    <Category("MFG")> _
    Public Property ProdID() As Byte
      Get
        ProdID = Data(eAdr.MFG_ProdID)
      End Get
      Set(ByVal Value As Byte)
        Data(eAdr.MFG_ProdID) = Value
      End Set
    End Property
    <Category("MFG")> _
    Public ReadOnly Property ProdIDString() As String
      Get
        ' Product ID, a dash, and the seconds since the same base, padded to 10 digits. ProdID 7
        ' with stored count 3 gives "7-0000000015".
        ProdIDString = CStr(ProdID) & "-" & Format(DateDiff(DateInterval.Second, New Date(633032064000000000), ProdDate), "0000000000")
      End Get
    End Property

    <Category("MFG")> _
    Public Property SerialNumber() As String
      Get
        Dim sAscii As New System.Text.ASCIIEncoding
        ' Reads the 10 serial bytes as ASCII and trims surrounding whitespace.
        SerialNumber = sAscii.GetString(Data, eAdr.MFG_SerialNr, 10).Trim
      End Get
      Set(ByVal Value As String)
        ' Pads on the left with zeros, so "1234" is stored as "0000001234". Only the first 10
        ' characters of a longer value are encoded.
        Value = Value.PadLeft(10, "0"c)
        Dim sAscii As New System.Text.ASCIIEncoding
        sAscii.GetBytes(Value, 0, 10, Data, eAdr.MFG_SerialNr)
      End Set
    End Property
#End Region

#Region " Version "
    Private m_FileVersion As String
    <Category("Version")> _
    Public Property FileVersion() As String
      Get
        FileVersion = m_FileVersion
      End Get
      Set(ByVal Value As String)
        m_FileVersion = Value
      End Set
    End Property
#End Region

#Region "IReadProperty,IWriteProperty"
    ReadOnly Property ReadCommand() As String
      Get
        ' Asks for the whole buffer from address 0: "ERD 0;000;033;".
        ReadCommand = "ERD 0;000;" & Format(Data.Length, "000") & ";"
      End Get
    End Property
    <Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
      Get
        Dim sTemp As String()
        ReDim sTemp(0)
        ' Starts with one "EWR" and grows to two in WRITE_ALL, matching the two payload rows
        ' GetData builds in that mode.
        If m_WriteMode = eWriteMode.WRITE_ALL Then ReDim sTemp(1)

        For x As Integer = 0 To sTemp.Length - 1
          sTemp(x) = "EWR"
        Next
        WriteCommand = sTemp
      End Get
    End Property

    Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
      Try
        Dim sTemp As String() = DataString.Split(CType(";", Char()))
        ' Any reply, even one that later fails to parse, leaves the mode at WRITE_ALL, so the next
        ' write sends the whole 33-byte buffer unless the mode is changed.
        m_WriteMode = eWriteMode.WRITE_ALL
        ' Skips the empty piece after the trailing semicolon. A reply with more than 33 values
        ' throws at Data(33) after the first 33 are stored.
        For X As Integer = 0 To sTemp.Length - 2
          Data(X) = CType(sTemp(X), Byte)
        Next
      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
      End Try
    End Sub

    Function GetData() As String() Implements IWriteProperty.GetData
      Dim Command As String() = New String(1) {}

      Try
        ' WRITE_ALL splits the buffer into two rows: bytes 0-26 at address 000, then bytes 27-32
        ' at address 027.
        If m_WriteMode = eWriteMode.WRITE_ALL Then
          Command(0) = "0;000;"
          For x As Integer = 0 To 26
            Command(0) &= Format(Data(x), "000") & ";"
          Next

          Command(1) = "0;027;"
          ' MFG_SerialNr + 9 = 32, the last buffer index, so this row holds 6 bytes.
          For x As Integer = 27 To eAdr.MFG_SerialNr + 9
            Command(1) &= Format(Data(x), "000") & ";"
          Next

        ElseIf m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT Then
          ' ReDim shrinks the result to one row for the single-row modes.
          ReDim Command(0)
          Command(0) = "0;000;"
          ' Bytes 0-15 cover the reserve bytes, ID char, device type and name. Hardware version,
          ' date, product ID and serial are left unchanged on the device.
          For x As Integer = 0 To 15
            Command(0) &= Format(Data(x), "000") & ";"
          Next

        ElseIf m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
          ReDim Command(0)
          ' Writes only the 10 serial bytes 23-32, starting at device address 023.
          Command(0) = "0;023;"
          For x As Integer = eAdr.MFG_SerialNr To +eAdr.MFG_SerialNr + 9
            Command(0) &= Format(Data(x), "000") & ";"
          Next
        End If

        GetData = Command

      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
      End Try
    End Function
#End Region

  End Class


  '******************************************************************************
  '*************************    DeviceProperties      ***************************
  '******************************************************************************
  <TypeConverter(GetType(ExpandableObjectConverter)) _
  , Description("Properties")> _
  Public Class DeviceProperties
    Implements IReadProperty
    Implements IWriteProperty

    ''' <summary>
    ''' Offsets are into Data, which begins at device address ADDRESS (36). For example, Alarm1Lo at
    ''' offset 36 lives at device address 72. Singles and dates take 4 bytes each; Description takes
    ''' 12 and LockPassword 8.
    ''' </summary>
    Public Enum eAdr
      Bits1 = 0
      UnitHumi = 1
      UnitHumiString = 2
      UnitTemp = 4
      UnitPressure = 5
      UnitEnthalpie = 6
      UnitConc1 = 7
      UnitConc2 = 8
      Description = 9
      Interval = 21
      FixValue1 = 22
      FixValue2 = 26
      Reserve1 = 30
      CalcSelect = 34
      AlarmEnable = 35

      Alarm1Lo = 36
      Alarm1Hi = 40
      Alarm1Hy = 44
      Alarm2Lo = 48
      Alarm2Hi = 52
      Alarm2Hy = 56
      Alarm3Lo = 60
      Alarm3Hi = 64
      Alarm3Hy = 68

      Pressure = 72
      FDADate = 76
      FDA_ID = 80
      Reserve2 = 84
      LockStatus = 87
      LockPassword = 88
      UpdateDate = 96
      Update_ID = 100
    End Enum

    ''' <summary>
    ''' Stored as one byte each in the unit slots. A byte with no named member still casts, and then
    ''' no unit-string branch matches.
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

    Public Enum eWriteMode As Integer
      WRITE_PROPERTIES
      WRITE_UPDATE_FDA
    End Enum

    ''' <summary>
    ''' The region starts at device address 36. All 104 bytes are read, but WRITE_PROPERTIES writes
    ''' only the first 96. Bytes 96-103 hold UpdateDate and Update_ID, which only WRITE_UPDATE_FDA
    ''' writes.
    ''' </summary>
    Protected Const ADDRESS As Integer = &H24
    Protected Const READLENGTH As Integer = &H68
    Protected Const WRITELENGTH As Integer = &H60

    Protected Data As Byte() = New Byte((READLENGTH) - 1) {}

    ''' <summary>
    ''' Fills the text fields with spaces so a new object reads back empty strings rather than
    ''' decoded zero bytes.
    ''' </summary>
    Public Sub New()
      Description = Space(12)
      UnitHumiString = Space(2)
    End Sub

#Region " Settings "
    ''' <summary>
    ''' XmlIgnore keeps this out of XML; the default is WRITE_PROPERTIES (0).
    ''' </summary>
    Private m_WriteMode As eWriteMode
    <Category("Write-Settings") _
    , XmlIgnore()> _
    Public Property WriteMode() As eWriteMode
      Get
        WriteMode = m_WriteMode
      End Get
      Set(ByVal Value As eWriteMode)
        m_WriteMode = Value
      End Set
    End Property
#End Region

#Region " FixValue1 "
    <Category("FixValue")> _
    Public Property FixValue1Enable() As Boolean
      Get
        ' Bit 0 of Bits1. Any nonzero And result counts as True; otherwise the property keeps its
        ' default False.
        If Data(eAdr.Bits1) And 1 Then FixValue1Enable = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 1
        Else
          ' And Not 1 clears only bit 0. The result is Integer, so CByte brings it back to a byte;
          ' bits 1 and 2 are kept.
          Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And Not 1)
        End If
      End Set
    End Property
#End Region

#Region " FixValue2 "
    <Category("FixValue")> _
    Public Property FixValue2Enable() As Boolean
      Get
        ' Bit 1 of the same Bits1 byte that FixValue1Enable and HumiLimit share.
        If Data(eAdr.Bits1) And 2 Then FixValue2Enable = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 2
        Else
          Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And Not 2)
        End If
      End Set
    End Property
#End Region

#Region " HumiLimit "
    <Category("Device")> _
    Public Property HumiLimit() As Boolean
      Get
        ' Bit 2 of Bits1, set and cleared like the two FixValue bits.
        If Data(eAdr.Bits1) And 4 Then HumiLimit = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.Bits1) = Data(eAdr.Bits1) Or 4
        Else
          Data(eAdr.Bits1) = CByte(Data(eAdr.Bits1) And Not 4)
        End If
      End Set
    End Property
#End Region

#Region " Unit "
    <Category("Language")> _
    Public Property UnitHumi() As eUnit
      Get
        UnitHumi = CType(Data(eAdr.UnitHumi), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitHumi) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitHumiString() As String
      Get
        Dim sAscii As New System.Text.ASCIIEncoding
        ' Two ASCII bytes at offsets 2-3, trimmed on read.
        UnitHumiString = sAscii.GetString(Data, eAdr.UnitHumiString, 2).Trim
      End Get
      Set(ByVal Value As String)
        ' Pads to two characters and stores only the first two, so "%RH" is stored as "%R".
        Value = Value.PadRight(2)
        Dim sAscii As New System.Text.ASCIIEncoding
        sAscii.GetBytes(Value, 0, 2, Data, eAdr.UnitHumiString)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitTemp() As eUnit
      Get
        UnitTemp = CType(Data(eAdr.UnitTemp), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitTemp) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitPressure() As eUnit
      Get
        UnitPressure = CType(Data(eAdr.UnitPressure), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitPressure) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitEnthalpy() As eUnit
      Get
        UnitEnthalpy = CType(Data(eAdr.UnitEnthalpie), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitEnthalpie) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitConcentration1() As eUnit
      Get
        UnitConcentration1 = CType(Data(eAdr.UnitConc1), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitConc1) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public Property UnitConcentration2() As eUnit
      Get
        UnitConcentration2 = CType(Data(eAdr.UnitConc2), eUnit)
      End Get
      Set(ByVal Value As eUnit)
        Data(eAdr.UnitConc2) = CByte(Value)
      End Set
    End Property

    <Category("Language")> _
    Public ReadOnly Property TempUnitString() As String
      Get
        ' Only UNIT_C and UNIT_F have symbols; any other byte gives "?".
        If UnitTemp = eUnit.UNIT_C Then
          Return "°C"
        ElseIf UnitTemp = eUnit.UNIT_F Then
          Return "°F"
        Else
          Return "?"
        End If
      End Get
    End Property

    <Category("Language")> _
    Public ReadOnly Property PressureUnitString() As String
      Get
        If UnitPressure = eUnit.UNIT_hPa Then
          PressureUnitString = "hPa"
        ElseIf UnitPressure = eUnit.UNIT_InHG Then
          PressureUnitString = "Inch HG"
        ElseIf UnitPressure = eUnit.UNIT_PSI Then
          PressureUnitString = "PSI"
        Else
          PressureUnitString = "?"
        End If
      End Get
    End Property

    <Category("Language")> _
    Public ReadOnly Property CalcUnitString() As String
      Get
        ' Chooses the unit by calculation type. The three temperature results use the temperature
        ' unit, enthalpy uses UnitEnthalpy, the two pressures use the pressure unit, and the
        ' concentrations use UnitConcentration1 or UnitConcentration2. For example,
        ' CALC_ENTHALPY_H with UNIT_BTUlb gives "BTU/lb", and CALC_NONE falls through to "".
        If Calculation = eCalculation.CALC_DEWPOINT_DP Or _
           Calculation = eCalculation.CALC_FROSTPOINT_FP Or _
           Calculation = eCalculation.CALC_WETBULB_Tw Then
          Return TempUnitString

        ElseIf Calculation = eCalculation.CALC_ENTHALPY_H Then
          If UnitEnthalpy = eUnit.UNIT_kJkg Then
            Return "kJ/kg"
          ElseIf UnitEnthalpy = eUnit.UNIT_BTUlb Then
            Return "BTU/lb"
          Else
            Return "?"
          End If

        ElseIf Calculation = eCalculation.CALC_PARTIAL_PR_E Or _
               Calculation = eCalculation.CALC_SATURATION_PR_Ew Then
          Return PressureUnitString

        ElseIf Calculation = eCalculation.CALC_VAPOR_CONC_Dv Or _
               Calculation = eCalculation.CALC_CONC_AT_SAT_Dvs Then
          If UnitConcentration1 = eUnit.UNIT_gm3 Then
            Return "g/m3"
          ElseIf UnitConcentration1 = eUnit.UNIT_grft3 Then
            Return "gr/ft3"
          Else
            Return "?"
          End If

        ElseIf Calculation = eCalculation.CALC_SPEC_HUMI_Q Or _
               Calculation = eCalculation.CALC_MIXING_RATIO_R Then
          If UnitConcentration2 = eUnit.UNIT_gkg Then
            Return "g/kg"
          ElseIf UnitConcentration2 = eUnit.UNIT_grlb Then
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

#Region " Device "
    <Category("Device")> _
    Public Property Description() As String
      Get
        Dim sAscii As New System.Text.ASCIIEncoding
        ' Twelve ASCII bytes at offsets 9-20, trimmed on read.
        Description = sAscii.GetString(Data, eAdr.Description, 12).Trim
      End Get
      Set(ByVal Value As String)
        ' Padded with spaces to 12; longer text keeps its first 12 characters.
        Value = Value.PadRight(12)
        Dim sAscii As New System.Text.ASCIIEncoding
        sAscii.GetBytes(Value, 0, 12, Data, eAdr.Description)
      End Set
    End Property
#End Region

#Region " Calculation "
    <Category("Device")> _
    Public Property MeasureIntervall() As Byte
      Get
        MeasureIntervall = Data(eAdr.Interval)
      End Get
      Set(ByVal Value As Byte)
        Data(eAdr.Interval) = CByte(Math.Min(Value, 255))
      End Set
    End Property

    <Category("FixValue")> _
    Public Property FixValue1() As Single
      Get
        ' Offsets 22-25; FixValue2 uses 26-29. Each value is written as a full 4-byte Single.
        FixValue1 = BitConverter.ToSingle(Data, eAdr.FixValue1)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue1, 4)
      End Set
    End Property

    <Category("FixValue")> _
    Public Property FixValue2() As Single
      Get
        FixValue2 = BitConverter.ToSingle(Data, eAdr.FixValue2)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FixValue2, 4)
      End Set
    End Property
    <Category("Device")> _
    Public Property Calculation() As eCalculation
      Get
        ' One byte at offset 34. The value selects the branch CalcUnitString takes.
        Calculation = CType(Data(eAdr.CalcSelect), eCalculation)
      End Get
      Set(ByVal Value As eCalculation)
        Data(eAdr.CalcSelect) = CByte(Value)
      End Set
    End Property
#End Region

#Region " Alarm "
    <Category("Alarm")> _
    Public Property Alarm1Enable() As Boolean
      Get
        ' AlarmEnable (offset 35) holds one bit per alarm: bit 0 for alarm 1, bit 1 for alarm 2,
        ' bit 2 for alarm 3.
        If Data(eAdr.AlarmEnable) And 1 Then Alarm1Enable = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 1
        Else
          Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And Not 1)
        End If
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm2Enable() As Boolean
      Get
        If Data(eAdr.AlarmEnable) And 2 Then Alarm2Enable = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 2
        Else
          Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And Not 2)
        End If
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm3Enable() As Boolean
      Get
        If Data(eAdr.AlarmEnable) And 4 Then Alarm3Enable = True
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.AlarmEnable) = Data(eAdr.AlarmEnable) Or 4
        Else
          Data(eAdr.AlarmEnable) = CByte(Data(eAdr.AlarmEnable) And Not 4)
        End If
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm1Low() As Single
      Get
        ' Each alarm has low, high and hysteresis Singles in consecutive 4-byte slots, so alarm 1
        ' uses offsets 36-47, alarm 2 48-59 and alarm 3 60-71.
        Alarm1Low = BitConverter.ToSingle(Data, eAdr.Alarm1Lo)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Lo, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm1Hi() As Single
      Get
        Alarm1Hi = BitConverter.ToSingle(Data, eAdr.Alarm1Hi)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hi, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm1Hy() As Single
      Get
        Alarm1Hy = BitConverter.ToSingle(Data, eAdr.Alarm1Hy)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm1Hy, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm2Low() As Single
      Get
        Alarm2Low = BitConverter.ToSingle(Data, eAdr.Alarm2Lo)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Lo, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm2Hi() As Single
      Get
        Alarm2Hi = BitConverter.ToSingle(Data, eAdr.Alarm2Hi)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hi, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm2Hy() As Single
      Get
        Alarm2Hy = BitConverter.ToSingle(Data, eAdr.Alarm2Hy)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm2Hy, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm3Low() As Single
      Get
        Alarm3Low = BitConverter.ToSingle(Data, eAdr.Alarm3Lo)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Lo, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm3Hi() As Single
      Get
        Alarm3Hi = BitConverter.ToSingle(Data, eAdr.Alarm3Hi)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hi, 4)
      End Set
    End Property

    <Category("Alarm")> _
    Public Property Alarm3Hy() As Single
      Get
        Alarm3Hy = BitConverter.ToSingle(Data, eAdr.Alarm3Hy)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Alarm3Hy, 4)
      End Set
    End Property

    <Category("Device")> _
    Public Property PressureConst() As Single
      Get
        ' Offsets 72-75, written within the last rows of WRITE_PROPERTIES.
        PressureConst = BitConverter.ToSingle(Data, eAdr.Pressure)
      End Get
      Set(ByVal Value As Single)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Pressure, 4)
      End Set
    End Property
#End Region

#Region " FDA "
    <Category("FDA") _
     , XmlIgnore()> _
    Public Property FDADate() As DateTime
      Get
        ' Counts 5-second steps from a base tick value different from ProdDate's.
        Dim Seconds As UInteger = BitConverter.ToUInt32(Data, eAdr.FDADate)
        ' If all four bytes are 255 (UInteger.MaxValue), the count becomes 0, so the getter
        ' returns the base date itself instead of a date far in the future.
        If Seconds = UInteger.MaxValue Then Seconds = 0
        FDADate = New DateTime(630822816000000000).AddSeconds(CLng(Seconds) * 5)
      End Get
      Set(ByVal Value As DateTime)
        ' Here "/" divides as floating point and CUInt rounds, unlike ProdDate's truncating "\". 7
        ' seconds gives 1.4 and stores 1; 8 seconds gives 1.6 and stores 2.
        Dim Data_bytes As Byte() = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(630822816000000000), Value) / 5))
        Array.Copy(Data_bytes, 0, Data, eAdr.FDADate, 4)
      End Set
    End Property

    <Category("FDA") _
     , XmlIgnore()> _
    Public Property FDA_ID() As Integer
      Get
        ' Four bytes at offsets 80-83, read as a signed Int32.
        FDA_ID = BitConverter.ToInt32(Data, eAdr.FDA_ID)
      End Get
      Set(ByVal Value As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_ID, 4)
      End Set
    End Property

    <Category("Status") _
     , XmlIgnore()> _
    Public Property Protection() As Boolean
      Get
        ' Only exactly 1 at offset 87 means protected; any other byte value reads False. The
        ' setter writes only 0 or 1.
        If Data(eAdr.LockStatus) = 1 Then
          Protection = True
        Else
          Protection = False
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          Data(eAdr.LockStatus) = 1
        Else
          Data(eAdr.LockStatus) = 0
        End If
      End Set
    End Property

    <Category("Status") _
     , XmlIgnore()> _
    Public Property Password() As String
      Get
        ' read password
        Dim sAscii As New System.Text.ASCIIEncoding
        ' Eight ASCII bytes at offsets 88-95. NUL characters are stripped from both ends first, so
        ' an all-zero slot yields "".
        Password = sAscii.GetString(Data, eAdr.LockPassword, 8).Trim(vbNullChar)
        ' A non-empty result is then trimmed of whitespace, removing the spaces the setter pads
        ' with.
        If Password > "" Then Password = Password.Trim
      End Get
      Set(ByVal Value As String)
        ' Padded to 8 with spaces and cut to 8; this slot is inside the 96 bytes WRITE_PROPERTIES
        ' sends.
        Value = Value.PadRight(8)
        Dim sAscii As New System.Text.ASCIIEncoding
        sAscii.GetBytes(Value, 0, 8, Data, eAdr.LockPassword)
      End Set
    End Property

    <Category("FDA") _
     , XmlIgnore()> _
    Public Property UpdateDate() As DateTime
      Get
        Dim Seconds As UInteger = BitConverter.ToUInt32(Data, eAdr.UpdateDate)
        ' Same all-255 rule and 5-second base as FDADate, at offsets 96-99, which only
        ' WRITE_UPDATE_FDA writes.
        If Seconds = UInteger.MaxValue Then Seconds = 0
        UpdateDate = New DateTime(630822816000000000).AddSeconds(CLng(Seconds) * 5)
      End Get
      Set(ByVal Value As DateTime)
        Dim Data_bytes As Byte() = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New DateTime(630822816000000000), Value) / 5))
        Array.Copy(Data_bytes, 0, Data, eAdr.UpdateDate, 4)
      End Set
    End Property

    <Category("FDA") _
     , XmlIgnore()> _
    Public Property Update_ID() As Integer
      Get
        ' Offsets 100-103, the last four bytes of the read length.
        Update_ID = BitConverter.ToInt32(Data, eAdr.Update_ID)
      End Get
      Set(ByVal Value As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.Update_ID, 4)
      End Set
    End Property
#End Region

#Region " Version "
    Private m_FileVersion As String
    <Category("Version")> _
    Public Property FileVersion() As String
      Get
        FileVersion = m_FileVersion
      End Get
      Set(ByVal Value As String)
        m_FileVersion = Value
      End Set
    End Property
#End Region

#Region " IReadProperty,IWriteProperty "
    Public ReadOnly Property ReadCommand() As String
      Get
        ' Yields "ERD 0;036;104;".
        Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(READLENGTH, "000") & ";"
      End Get
    End Property

    <Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
      Get
        ' WRITELENGTH / 26 is about 3.69, and CInt rounds it to 4, so the array has 5 entries. A
        ' length whose quotient rounded down would give fewer rows than its bytes need.
        Dim sTemp As String() = New String(CInt(WRITELENGTH / 26)) {}
        If m_WriteMode = eWriteMode.WRITE_PROPERTIES Then
          Dim x As Integer
          ' Four "EWR" names for the four data rows. After the loop x is 4, so "TST" fills the
          ' fifth entry, matching the "18;" row from GetData.
          For x = 0 To CInt(WRITELENGTH / 26) - 1
            sTemp(x) = "EWR"
          Next
          sTemp(x) = "TST"
        Else
          ' WRITE_UPDATE_FDA sends one row, so one "EWR".
          ReDim sTemp(0)
          sTemp(0) = "EWR"
        End If
        WriteCommand = sTemp
      End Get
    End Property

    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
      Try
        Dim sTemp As String() = DataString.Split(CType(";", Char()))
        ' Accepts only 105 pieces, which is 104 values plus the empty tail after the final
        ' semicolon. Any other length leaves the buffer unchanged with no error.
        If sTemp.Length = &H69 Then
          For X As Integer = 0 To sTemp.Length - 2
            ' Val turns non-numeric text into 0. A value above 255 fails the Byte conversion and
            ' stops the loop, and the earlier bytes stay written.
            Data(X) = CType(Val(sTemp(X)), Byte)
          Next
        End If
      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
      End Try
    End Sub

    Public Function GetData() As String() Implements IWriteProperty.GetData
      ' Same 5-entry sizing as WriteCommand, so names and payloads line up by index.
      Dim Command As String() = New String(CInt(WRITELENGTH / 26)) {}

      Try
        If m_WriteMode = eWriteMode.WRITE_PROPERTIES Then
          Dim Row As Integer
          For Row = 0 To CInt(WRITELENGTH / 26) - 1
            ' Rows start at 36, 62, 88 and 114, written as four digits, e.g. "0;0062;".
            Command(Row) = "0;" & Format(ADDRESS + (Row * 26), "0000") & ";"
            For Col As Integer = 0 To 25
              ' Row 3 would cover offsets 78-103 but stops at 96, so it carries 18 bytes and the
              ' update bytes stay out.
              If (26 * Row) + Col >= WRITELENGTH Then
                Exit For
              End If
              Command(Row) &= Format(Data((26 * Row) + Col), "000") & ";"
            Next
          Next
          ' After the loop Row is 4, so the last entry is "18;", paired with "TST".
          Command(Row) = "18;"
        Else
          ReDim Command(0)
          ' Address 0132 is 36 + 96, where offset 96 begins; the eight bytes 96-103 follow.
          Command(0) = "0;0132;"
          For X As Integer = WRITELENGTH To READLENGTH - 1
            Command(0) &= Format(Data(X), "000") & ";"
          Next
        End If

        GetData = Command

      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        ' On failure the partly built array is still returned, and any rows not yet filled are
        ' Nothing.
        GetData = Command
      End Try
    End Function
#End Region

  End Class

  '******************************************************************************
  '*************************   DeviceStatusInfo       ***************************
  '******************************************************************************
  <TypeConverter(GetType(ExpandableObjectConverter)) _
  , Description("Status Info")> _
  Public Class DeviceStatusInfo
    Implements IReadProperty

    ''' <summary>
    ''' Holds the text fields of the "RDSX" reply by position. The constructor fills the first five
    ''' so the getters work before any reply arrives.
    ''' </summary>
    Private Data As String() = New String(5) {}
    Sub New()
      Data(0) = "0"
      Data(1) = "0"
      Data(2) = "0"
      Data(3) = "0"
      Data(4) = "?"
    End Sub

    ReadOnly Property ReadCommand() As String
      Get
        ReadCommand = "RDSX"
      End Get
    End Property

    <Category("Device")> _
    Public ReadOnly Property PowerupTime() As Byte
      Get
        ' Val reads the leading number, and CByte throws if that number is outside 0-255.
        Return CByte(Val(Data(0)))
      End Get
    End Property

    <Category("Device")> _
    Public ReadOnly Property AnalogPower() As Byte
      Get
        Return CByte(Val(Data(1)))
      End Get
    End Property

    <Category("Device")> _
    Public ReadOnly Property HwWriteProtection() As Boolean
      Get
        ' An exact text match: only "171" counts, so "0171" or " 171" reads False.
        If Data(2) = "171" Then
          HwWriteProtection = True
        Else
          HwWriteProtection = False
        End If
      End Get
    End Property

    <Category("Device")> _
    Public ReadOnly Property WriteProtect() As Boolean
      Get
        ' True only for the exact text "1" in the fourth field.
        If Data(3) = "1" Then
          WriteProtect = True
        Else
          WriteProtect = False
        End If
      End Get
    End Property

    <Category("Device")> _
    Public ReadOnly Property Password() As String
      Get
        ' Returns the fifth field as received, without trimming; the default is "?".
        Password = Data(4)
      End Get
    End Property

    Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
      ' Replaces the whole array with the split reply, so field positions follow the reply order.
      Data = DataString.Split(CType(";", Char()))
      ' A reply with fewer than 5 pieces is grown to 6 entries. The added entries are Nothing, so
      ' a short reply reads as non-protected, and Password then returns Nothing.
      If Data.Length < &H5 Then
        ReDim Preserve Data(5)
      End If
    End Sub
  End Class


  '******************************************************************************
  '*************************         DeviceTest        ***************************
  '******************************************************************************
  <Description("Test")> _
  Public Class DeviceTest
    Implements ITestCommand

    ''' <summary>
    ''' Numbers sent as test commands. The gaps (8-11, 13, 14, 16, 17) have no named member.
    ''' </summary>
    Public Enum eTest As Integer
      Reset = 1
      EraseEeprom = 2
      ReadADC1 = 3
      ReadADC2 = 4
      WriteHumiFactor = 5
      WriteTempFactor = 6
      SetAnalogPower = 7
      TestMode = 12
      EnableWriteProtection = 15
      SoftwareInit = 18
    End Enum

#Region "ITestCommand"
    <Browsable(False)> _
    Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
      Get
        ' The default delay is 400, Reset uses 0 and EraseEeprom uses 4000. The value is chosen
        ' from whatever test number is currently set.
        TestDelay = 400
        If m_TestNumber = eTest.Reset Then TestDelay = 0
        If m_TestNumber = eTest.EraseEeprom Then TestDelay = 4000
      End Get
    End Property

    Private m_TestNumber As eTest
    ''' <summary>
    ''' Test and TestNumber share m_TestNumber; this one is typed, and the interface one is an
    ''' Integer view of the same value.
    ''' </summary>
    Public Property Test() As eTest
      Set(ByVal Value As eTest)
        m_TestNumber = Value
      End Set
      Get
        Return m_TestNumber
      End Get
    End Property
    <Browsable(False)> _
    Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
      Set(ByVal Value As Integer)
        ' Any integer is accepted and cast without a range check; an unnamed number then gets the
        ' default 400 delay.
        m_TestNumber = CType(Value, eTest)
      End Set
      Get
        Return CInt(m_TestNumber)
      End Get
    End Property

    Private m_Parameter As String
    ''' <summary>
    ''' Free-form text stored as given, for the test command's argument.
    ''' </summary>
    Public Property Parameter() As String Implements ITestCommand.Parameter
      Get
        Return m_Parameter
      End Get
      Set(ByVal Value As String)
        m_Parameter = Value
      End Set
    End Property

    Private m_TestResult As String()
    ''' <summary>
    ''' Holds the result pieces handed back after a test and stays Nothing until something assigns
    ''' it.
    ''' </summary>
    Public Property Result() As String() Implements ITestCommand.Result
      Get
        Result = m_TestResult
      End Get
      Set(ByVal Value As String())
        m_TestResult = Value
      End Set
    End Property
#End Region

  End Class

#End Region

End Class
