Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Text
Imports System.Drawing

''' <summary>
''' Device class for the transmitter. Each nested class holds one memory block of the device and
''' builds the commands that read and write it.
''' </summary>
<Serializable()> Public Class PF5
    Inherits DeviceBase

    ''' <summary>
    ''' All three constructors pass 1 as the last argument to DeviceBase. They differ only in
    ''' whether port, address and slave details are handed over as well.
    ''' </summary>
    Public Sub New()
        ' Without arguments, the device ID is a space.
        MyBase.New(" "c, 1)
    End Sub

    ''' <summary>
    ''' The five arguments go to DeviceBase unchanged and in this order, followed by the same
    ''' trailing 1 as the other constructors.
    ''' </summary>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
    End Sub

    ''' <summary>
    ''' Only the device ID is supplied. No port settings are passed, so whatever DeviceBase does
    ''' without them applies.
    ''' </summary>
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID, 1)
    End Sub

    ''' <summary>
    ''' Holds one test request: which test to run, a free-text parameter and the result lines. The
    ''' class only stores these values and builds no command text itself, so any formatting happens
    ''' wherever ITestCommand is consumed.
    ''' </summary>
    <System.ComponentModel.Description("Test")> _
    Public Class DeviceTest
        Implements ITestCommand

        ''' <summary>
        ''' A constant, the same for every test number. Its unit is not set here. Browsable(False)
        ''' keeps it out of a property grid, as it does for TestNumber.
        ''' </summary>
        <Browsable(False)> ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                Return 400
            End Get
        End Property

        ''' <summary>
        ''' TestNumber exposes the same field as Test, but as a plain Integer. ITestCommand callers
        ''' can use it without knowing the eTest enum.
        ''' </summary>
        <Browsable(False)> Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return m_TestNumber
            End Get
            Set(ByVal Value As Integer)
                ' Any integer is accepted and cast to eTest without a range check. TestNumber and
                ' Test share the same field.
                m_TestNumber = CType(Value, DeviceTest.eTest)
            End Set
        End Property

        ''' <summary>
        ''' The numbers are not contiguous, so casting an arbitrary integer can produce an unnamed
        ''' value.
        ''' </summary>
        Public Enum eTest
            ''' <summary>
            ''' Reset is 1, not 0. A new DeviceTest, whose field starts at 0, therefore holds an
            ''' unnamed value until Test or TestNumber is set.
            ''' </summary>
            Reset = 1
            TestSwitch = 4
            SetRelays = 21
            SetValves = 22
            ''' <summary>
            ''' Callers get this number back through TestNumber. Renumbering a member changes the
            ''' integer they receive, even though the name stays the same.
            ''' </summary>
            GetMeasurand = 31
            SetFlashDataFloat = 32
            SetFlashDataUInt = 33
            AddLookupTableEntry = 34
            DeleteLookupTable = 35
            SetFixValue = 40
            EraseDACEeprom = 61
            ReadDACEepron = 62
            WriteDACGain = 63
            WriteDACOffset = 64
        End Enum


        ''' <summary>
        ''' Friend, so other code in the same assembly can set the test directly. That path, like
        ''' the TestNumber setter, skips the Overridable Test setter.
        ''' </summary>
        Friend m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult As String()

        ''' <summary>
        ''' A derived class may override Test. TestNumber reads and writes m_TestNumber directly, so
        ''' such an override is not used when the value arrives through the interface.
        ''' </summary>
        Public Overridable Property Test() As eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal value As eTest)
                m_TestNumber = value
            End Set
        End Property

        ''' <summary>
        ''' The text is stored as given, Nothing included. It is not parsed or checked here.
        ''' </summary>
        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal value As String)
                m_Parameter = value
            End Set
        End Property

        ''' <summary>
        ''' The array itself is stored and returned, not a copy. A caller that changes an element
        ''' changes what every other holder of this DeviceTest sees.
        ''' </summary>
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal value As String())
                m_TestResult = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' A 1024-byte image of the device settings. Each property reads or writes its slice of Data at
    ''' the offsets from the eAdr enums. Nothing reaches the device until the GetData texts are sent
    ''' with WriteCommand; ReadCommand and SetData refresh the image. Multi-byte values go through
    ''' BitConverter and so use the host byte order.
    ''' </summary>
    Public Class DeviceProperties
        Implements IReadProperty, IWriteProperty

#Region "Member"
        ''' <summary>
        ''' Address is both the device address of this block and, since Data(Address - 1) declares
        ''' Address elements, the buffer size: 1024 bytes.
        ''' </summary>
        Private Const Address As Integer = 1024
        ''' <summary>
        ''' Starts as 1024 zero bytes. The constructor then writes its defaults, and SetData
        ''' overwrites the array from a device reply. Every property works on this array alone, so
        ''' reading or setting a property never talks to the device.
        ''' </summary>
        Private Data(Address - 1) As Byte
#End Region

#Region "Address-Struct"
        ''' <summary>
        ''' Byte offsets into Data. D_Interval and D_DiffPrFilter are 2 bytes each, and D_FDA_Date
        ''' and D_FDA_ID are 4 bytes each.
        ''' </summary>
        Private Enum eAdrDevice
            ''' <summary>
            ''' TrendEnable uses bit 0 of this byte. The other seven bits keep whatever the last
            ''' SetData loaded, and GetData sends them back unchanged.
            ''' </summary>
            D_Bits1 = 0
            D_Bits2 = 1
            ''' <summary>
            ''' MeasureIntervall uses bytes 2 and 3, and DPressureFilter uses bytes 4 and 5. Both
            ''' are unsigned 16-bit values.
            ''' </summary>
            D_Interval = 2
            D_DiffPrFilter = 4
            D_FDA_Date = 6
            D_FDA_ID = 10
            D_Reserve1 = 34
        End Enum

        ''' <summary>
        ''' Twelve-byte text fields packed back to back from 32. D_PT100 covers 128 to 139.
        ''' </summary>
        Private Enum eAdrDescriptions
            D_Device = 32
            D_DiffPress = 44
            D_Rel = 56
            D_Probe = 68
            D_AIn = 80
            D_AirFlF = 92
            D_AirFlV = 104
            D_AmbiPressure = 116
            D_PT100 = 128
            ''' <summary>
            ''' No property maps bytes 140 to 207. They still round-trip: SetData fills them from
            ''' the reply and GetData sends them back as loaded.
            ''' </summary>
            D_Reserve1 = 140
        End Enum

        ''' <summary>
        ''' Each unit slot is 2 bytes wide, but the enum properties use only its first byte.
        ''' U_HumiStr holds 2 bytes of text and U_AIn holds 4.
        ''' </summary>
        Private Enum eAdrUnit
            ''' <summary>
            ''' A unit byte holds the member's position in its enum. Example: a 1 at byte 210 reads
            ''' as eTempUnit.Unit_F, and a 0 there reads as Unit_C.
            ''' </summary>
            U_Humi = 208
            U_Temp = 210
            U_AmbiPress = 212
            U_Enthalpy = 214
            U_ConcVol = 216
            U_ConcWeight = 218
            U_DiffPress = 220
            U_HumiStr = 222
            U_AIn = 224
            U_AirFlF = 228
            U_AirFlV = 230
            U_AirFlA = 232
            ''' <summary>
            ''' Bytes 234 to 255 carry no property and keep their loaded values up to the fix-value
            ''' block at 256.
            ''' </summary>
            U_Reserve1 = 234
        End Enum

        ''' <summary>
        ''' Two flag bytes, then one 4-byte Single per quantity from 258 to 285.
        ''' </summary>
        Private Enum eAdrFix
            F_EnableBits1 = 256
            F_EnableBits2 = 257
            ''' <summary>
            ''' The Single fields follow the same order as the FixValue1Bits members, from DP to
            ''' VFlow. The n-th enable bit and the n-th value therefore belong together.
            ''' </summary>
            F_DiffPress = 258
            F_Humi = 262
            F_Temp = 266
            F_Calc = 270
            F_AIn = 274
            F_Flow = 278
            F_VFlow = 282
            F_Reserve1 = 286
        End Enum


        ''' <summary>
        ''' Offsets inside each 8-byte DAC block, added to O_DAC1, O_DAC2 or O_DAC3. Example: Out2Hi
        ''' is at 312 + 6, bytes 318 and 319.
        ''' </summary>
        Private Enum eAdrOut2
            ''' <summary>
            ''' O_Select is 0, so the select byte sits at the block base itself. The Select
            ''' properties index eAdrOut directly without adding anything.
            ''' </summary>
            O_Select = 0
            O_Range = 2
            O_ScaleLo = 4
            O_ScaleHi = 6
        End Enum

        ''' <summary>
        ''' The three DAC blocks lie back to back at 304, 312 and 320. The load resistors follow as
        ''' 2-byte values at 328, 330 and 332.
        ''' </summary>
        Private Enum eAdrOut
            ''' <summary>
            ''' Byte use within the DAC1 block: 304 select, 306 range, 308 and 309 low scale, 310
            ''' and 311 high scale. Bytes 305 and 307 belong to no property.
            ''' </summary>
            O_DAC1 = 304
            O_DAC2 = 312
            O_DAC3 = 320
            ''' <summary>
            ''' The load resistors come after all three DAC blocks, not inside them. Each is a
            ''' 2-byte unsigned value.
            ''' </summary>
            O_DAC1_LoadRes = 328
            O_DAC2_LoadRes = 330
            O_DAC3_LoadRes = 332
        End Enum

        ''' <summary>
        ''' Each row, colour and dimming entry has a 2-byte slot from 354 up. The rows and dimming
        ''' use only the first byte of their slot, while each colour slot holds a full 16-bit colour
        ''' word.
        ''' </summary>
        Private Enum eAdrDisp
            D_Bits1 = 352
            D_Bits2 = 353
            D_Row1 = 354
            D_Row2 = 356
            D_Row3 = 358
            D_Row4 = 360
            ''' <summary>
            ''' The four colour slots are 362, 364, 366 and 368. Each is read with ToUInt16 and
            ''' decoded by UShortToColor, and written through ColorToBytes.
            ''' </summary>
            D_PixCol = 362
            D_PixColAlarm = 364
            D_PixColPreAlarm = 366
            D_BackColor = 368
            D_Dimm = 370
            D_Reserve1 = 372
        End Enum

        ''' <summary>
        ''' The calculation type uses only byte 400. Byte 401 has no property.
        ''' </summary>
        Private Enum eAdrCalculation
            C_CalcType = 400
            C_Reserve1 = 402
        End Enum

        ''' <summary>
        ''' Each measured quantity has a 16-byte group of four Singles: Low, Hi, Hy and Pre.
        ''' Example: temperature uses 450 to 465. A_Bits1 and A_Bits2 are single bytes.
        ''' </summary>
        Private Enum eAdrAlarm
            A_Bits1 = 416
            A_Bits2 = 417
            ''' <summary>
            ''' Within each group, Low is at the start, Hi at +4, Hy at +8 and Pre at +12. The
            ''' DiffPress group starts at 418, right after the two flag bytes at 416 and 417.
            ''' </summary>
            A_DiffPressLow = 418
            A_DiffPressHi = 422
            A_DiffPressHy = 426
            A_PreDiffPress = 430
            A_HumiLow = 434
            A_HumiHi = 438
            A_HumiHy = 442
            A_PreHumi = 446
            A_TempLow = 450
            A_TempHi = 454
            A_TempHy = 458
            A_PreTemp = 462
            A_CalcLow = 466
            A_CalcHi = 470
            A_CalcHy = 474
            A_PreCalc = 478
            A_AInLow = 482
            A_AInHi = 486
            A_AInHy = 490
            A_PreAIn = 494
            A_FlowLow = 498
            A_FlowHi = 502
            A_FlowHy = 506
            A_PreFlow = 510
            A_VFlowLow = 514
            A_VFlowHi = 518
            A_VFlowHy = 522
            A_PreVFlow = 526
            A_Reserve1 = 530
        End Enum

        ''' <summary>
        ''' Two bytes per alarm source, of which the mode properties write only the first. The off
        ''' flags and the two times are 2-byte fields.
        ''' </summary>
        Private Enum eAdrRelais
            R_SrcDp = 544
            R_SrcHumi = 546
            R_SrcTemp = 548
            R_SrcCalc = 550
            R_SrcAIn = 552
            R_SrcFlow = 554
            R_SrcVFlow = 556
            R_OffFlags = 558
            R_OnDelay = 560
            R_AlarmTimeout = 562
            R_Reserve1 = 564
        End Enum

        ''' <summary>
        ''' The input type uses one byte at 578. The range and scale values are four signed 16-bit
        ''' words covering 580 to 587.
        ''' </summary>
        Private Enum eAdrAnalogIn
            A_Bits1 = 576
            A_Bits2 = 577
            A_AInSelect = 578
            A_AInRangeLo = 580
            A_AInRangeHigh = 582
            A_AInScaleLo = 584
            A_AInScaleHi = 586
            A_Reserve1 = 588
        End Enum

        ''' <summary>
        ''' Two flag bytes, then IP, subnet and gateway, each 4 bytes in the order of
        ''' IPAddress.GetAddressBytes.
        ''' </summary>
        Private Enum eAdrEthernet
            D_Bits1 = 608
            D_Bits2 = 609
            D_IP = 610
            D_SUB = 614
            D_GATE = 618
            D_Reserve1 = 622
        End Enum

        ''' <summary>
        ''' The RS485 address is an unsigned 16-bit value at 640 and 641. ModbusMode uses byte 642
        ''' only.
        ''' </summary>
        Private Enum eAdrRS485
            R_Addr = 640
            R_ModBusMode = 642
            R_Reserve1 = 644
        End Enum

        Private Enum eAdrSwitches
            S_Bits1 = 656
            S_Bits2 = 657
            S_Lock = 658
            S_Reserve1 = 660
        End Enum

        Private Enum eAdrValves
            V_Bits1 = 672
            V_Bits2 = 673
            V_ZAdjRep = 674
            V_Reserve1 = 678
        End Enum

        ''' <summary>
        ''' FlowArea and FlowKLFact are 4-byte Singles at 690 and 694. The two flag bytes at 688 and
        ''' 689 come before them.
        ''' </summary>
        Private Enum eAdrFlow
            F_Bits1 = 688
            F_Bits2 = 689
            F_Area = 690
            F_KLFact = 694
            F_Reserve1 = 698
        End Enum

#End Region

#Region "DevicePropertiesEnums"
        ''' <summary>
        ''' These enums have no explicit values, so members count from 0 in declaration order, and
        ''' that count is the byte stored in Data. Inserting or reordering a member shifts every
        ''' later stored value.
        ''' </summary>
        Enum eHumiUnit
            Unit_RH
        End Enum

        Enum eTempUnit
            Unit_C
            Unit_F
        End Enum

        Enum eAmbiPressUnit
            Unit_HPA
            Unit_InHG
            Unit_PSI
        End Enum

        ''' <summary>
        ''' Ten members, stored in byte 400 as 0 to 9. For example, CALC_ENTHALPY_H is 3 and
        ''' CALC_SATURATION_PR_Ew is 9.
        ''' </summary>
        Enum eCalculation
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

        Enum eEnthalpyUnit
            Unit_KJKG
            Unit_BTU_LB
        End Enum

        Enum eConcVolUnit
            Unit_G_M3
            Unit_GR_FT3
        End Enum

        Enum eConcWeightUnit
            Unit_G_KG
            Unit_GR_LL
        End Enum

        ''' <summary>
        ''' Eight members, stored as 0 to 7 at byte 220. For example, Unit_mBar is written as 3.
        ''' </summary>
        Enum eDiffPressUnit
            Unit_Pa
            Unit_inH2O
            Unit_PSI
            Unit_mBar
            Unit_mmHG
            Unit_mmH2O
            Unit_Torr
            Unit_gcm2
        End Enum

        ''' <summary>
        ''' Written to byte 228 by UnitFlow as 0 to 3.
        ''' </summary>
        Enum eFlowUnit
            Unit_M_S
            Unit_KM_H
            Unit_FT_S
            Unit_MPH
        End Enum

        ''' <summary>
        ''' Nine members, 0 to 8, written to byte 230. For example, Unit_CFM is stored as 7.
        ''' </summary>
        Enum eVFlowUnit
            Unit_M3_H
            Unit_M3_MIN
            Unit_M3_S
            Unit_L_H
            Unit_L_MIN
            Unit_L_S
            Unit_CFH
            Unit_CFM
            Unit_CFS
        End Enum

        ''' <summary>
        ''' Written to byte 232 by UnitArea. Unit_IN2 is stored as 2.
        ''' </summary>
        Enum eAreaUnit
            Unit_CM2
            Unit_M2
            Unit_IN2
            Unit_YA2
        End Enum

        ''' <summary>
        ''' Shared by the three output Select properties: 0 is Unused and 7 is VFlow. It has no
        ''' AmbiP member, unlike the display row enums, so the same number means different things
        ''' here and in eDisplaySel123 from 6 on.
        ''' </summary>
        Enum eDataSelect
            Unused
            DiffPressure
            Humi
            Temp
            Calc
            AnalogInput
            Flow
            VFlow
        End Enum
#End Region


#Region "Device_Properties"
        'Geräteparameter
        <Category("Device")> _
        Property TrendEnable() As Boolean
            Get
                ' Reads Data(0), which is the D_Bits1 byte; only bit 0 counts.
                Return CBool(Data(0) And CInt(Device1Bits.TrendEnable))
            End Get
            Set(ByVal Value As Boolean)
                ' Setting ORs the mask in and clearing ANDs with its complement. Example: byte 0
                ' holding &H06 becomes &H07 when enabled, and &H07 becomes &H06 when disabled.
                If Value = True Then
                    ' Setting or clearing one bit keeps the other flags in the same byte.
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) Or CInt(Device1Bits.TrendEnable)
                Else
                    ' And Not with the mask clears only this bit. In byte terms And Not 1 is And
                    ' &HFE, so other enables stay as they were.
                    Data(eAdrDevice.D_Bits1) = Data(eAdrDevice.D_Bits1) And Not CInt(Device1Bits.TrendEnable)
                End If
            End Set
        End Property

        <Category("Device")> _
        Property MeasureIntervall() As UShort
            Get
                ' Two bytes at 2 and 3 in host byte order. On a little-endian host, the bytes &H10
                ' and &H00 read as 16.
                Return BitConverter.ToUInt16(Data, eAdrDevice.D_Interval)
            End Get
            Set(ByVal Value As UShort)

                ' GetBytes of a UShort always gives two bytes, so the copy replaces exactly bytes
                ' 2 and 3 and leaves byte 4 untouched.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrDevice.D_Interval, 2)

            End Set
        End Property

        <Category("Device")> _
        Property DPressureFilter() As UShort
            Get
                ' Bytes 4 and 5, in the same byte order as MeasureIntervall. The unit is not set
                ' here.
                Return BitConverter.ToUInt16(Data, eAdrDevice.D_DiffPrFilter)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrDevice.D_DiffPrFilter, 2)

            End Set
        End Property

        <Category("Device"), XmlIgnore()> _
        Public Property FDA_ID() As Int32
            Get
                ' Excluded from XML, like FDADate.
                Return BitConverter.ToInt32(Data, eAdrDevice.D_FDA_ID)
            End Get
            Set(ByVal value As Int32)
                ' A negative ID is stored in two's complement, so -1 becomes four &HFF bytes and
                ' reads back as -1.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdrDevice.D_FDA_ID, 4)
            End Set
        End Property

        <Category("Device"), XmlIgnore()> _
        Public Property FDADate() As DateTime
            Get
                ' Read as unsigned, so raw counts above Int32.MaxValue stay positive before the
                ' 5-second scaling.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdrDevice.D_FDA_Date)

                ' An all-ones field is read as 0, so it shows as the epoch itself rather than a
                ' date about 680 years later.
                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' The stored value counts 5-second steps from the fixed epoch given here in ticks.
                ' CLng widens the count before multiplying, because the largest UInt32 times 5
                ' does not fit in 32 bits. Example: a raw value of 720 gives the epoch plus 3600
                ' seconds, one hour later.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Inverse of the getter. Whole seconds since the epoch are divided by 5 and
                ' rounded to the nearest step by Convert.ToUInt32, so up to 2 seconds are lost.
                ' Example: 3607 seconds gives 721.4, which is stored as 721 and read back as 3605
                ' seconds. A date more than 2 seconds before the epoch, or more than about 680
                ' years after it, throws OverflowException before any byte is written.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdrDevice.D_FDA_Date, 4)

            End Set
        End Property

        '1.Abschnitt
        <Category("Description")> _
        Property Description() As String
            Get
                ' The bytes are decoded as UTF-8, then NULs and spaces are trimmed from both ends.
                ' A zero-filled field and a space-padded field therefore both read back as the
                ' bare text, and an empty field reads as "".
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Device, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                ' The whole field is filled with spaces first, so a shorter new text leaves no
                ' tail of the old one. Only as many whole characters as fit in 12 bytes are
                ' encoded. A Nothing value throws NullReferenceException here.
                SetText(Data, value, eAdrDescriptions.D_Device, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionPressure() As String
            Get
                ' Bytes 44 to 55, decoded and trimmed like Description.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_DiffPress, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                ' Same 12-byte rules as Description.
                SetText(Data, value, eAdrDescriptions.D_DiffPress, 12)
            End Set
        End Property
        <Category("Description")> _
        Property DescriptionRelay() As String
            Get
                ' Bytes 56 to 67.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Rel, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Rel, 12)
            End Set
        End Property
        <Category("Description")> _
        Property DescriptionHC2() As String
            Get
                ' Bytes 68 to 79.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Probe, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Probe, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionAnalogIn() As String
            Get
                ' Bytes 80 to 91.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AIn, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AIn, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionFlow() As String
            Get
                ' Bytes 92 to 103.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AirFlF, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AirFlF, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionVFlow() As String
            Get
                ' Bytes 104 to 115.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AirFlV, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AirFlV, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionAmbientPressure() As String
            Get
                ' Bytes 116 to 127.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AmbiPressure, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AmbiPressure, 12)
            End Set
        End Property

        <Category("Description")> _
        Property DescriptionPT100() As String
            Get
                ' Bytes 128 to 139, the last text field before the unmapped gap.
                Return Encoding.UTF8.GetString(Data, eAdrDescriptions.D_PT100, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_PT100, 12)
            End Set
        End Property

        '2. Abschnitt(7Units)
        <Category("Unit")> _
        Property UnitHumi() As eHumiUnit
            Get
                ' Any byte converts without error. A value outside eHumiUnit comes back as an
                ' unnamed enum number.
                Return CType(Data(eAdrUnit.U_Humi), eHumiUnit)
            End Get
            Set(ByVal Value As eHumiUnit)
                Data(eAdrUnit.U_Humi) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitTemp() As eTempUnit
            Get
                ' Byte 210: 0 reads as Unit_C and 1 as Unit_F. Any other loaded byte returns an
                ' unnamed eTempUnit.
                Return CType(Data(eAdrUnit.U_Temp), eTempUnit)
            End Get
            Set(ByVal Value As eTempUnit)
                Data(eAdrUnit.U_Temp) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitAmbiPressure() As eAmbiPressUnit
            Get
                ' Byte 212, holding 0 to 2 for the three eAmbiPressUnit members.
                Return CType(Data(eAdrUnit.U_AmbiPress), eAmbiPressUnit)
            End Get
            Set(ByVal Value As eAmbiPressUnit)
                Data(eAdrUnit.U_AmbiPress) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitEnthalpy() As eEnthalpyUnit
            Get
                ' Byte 214, holding 0 or 1.
                Return CType(Data(eAdrUnit.U_Enthalpy), eEnthalpyUnit)
            End Get
            Set(ByVal Value As eEnthalpyUnit)
                Data(eAdrUnit.U_Enthalpy) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitConcentration1() As eConcVolUnit
            Get
                ' Byte 216 uses eConcVolUnit, while the next slot at 218 uses eConcWeightUnit. The
                ' two concentration units are independent bytes.
                Return CType(Data(eAdrUnit.U_ConcVol), eConcVolUnit)
            End Get
            Set(ByVal Value As eConcVolUnit)
                Data(eAdrUnit.U_ConcVol) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitConcentration2() As eConcWeightUnit
            Get
                Return CType(Data(eAdrUnit.U_ConcWeight), eConcWeightUnit)
            End Get
            Set(ByVal Value As eConcWeightUnit)
                Data(eAdrUnit.U_ConcWeight) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitDiffPressure() As eDiffPressUnit
            Get
                ' Byte 220, holding 0 to 7 from eDiffPressUnit.
                Return CType(Data(eAdrUnit.U_DiffPress), eDiffPressUnit)
            End Get
            Set(ByVal Value As eDiffPressUnit)
                Data(eAdrUnit.U_DiffPress) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitHumiString() As String
            Get
                ' Only bytes 222 and 223 are read. A zeroed field reads as an empty string,
                ' because NULs are trimmed before spaces.
                Return Encoding.UTF8.GetString(Data, eAdrUnit.U_HumiStr, 2).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                ' Two characters: longer text is cut and shorter text is padded with spaces.
                value = value.PadRight(2)
                Encoding.UTF8.GetBytes(value, 0, 2, Data, eAdrUnit.U_HumiStr)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitAnalogIn() As String
            Get
                ' Bytes 224 to 227, decoded as UTF-8 and trimmed of NULs and spaces like the
                ' description fields.
                Return Encoding.UTF8.GetString(Data, eAdrUnit.U_AIn, 4).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                ' Up to four bytes of text padded with spaces. The field covers 224 to 227, which
                ' is why U_AirFlF starts at 228.
                SetText(Data, value, eAdrUnit.U_AIn, 4)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitFlow() As eFlowUnit
            Get
                ' Byte 228, the first byte after the 4-byte analog-input unit text.
                Return CType(Data(eAdrUnit.U_AirFlF), eFlowUnit)
            End Get
            Set(ByVal Value As eFlowUnit)
                Data(eAdrUnit.U_AirFlF) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitVFlow() As eVFlowUnit
            Get
                ' Byte 230.
                Return CType(Data(eAdrUnit.U_AirFlV), eVFlowUnit)
            End Get
            Set(ByVal Value As eVFlowUnit)
                Data(eAdrUnit.U_AirFlV) = CByte(Value)
            End Set
        End Property

        <Category("Unit")> _
        Property UnitArea() As eAreaUnit
            Get
                ' Byte 232, the last unit slot before U_Reserve1 at 234.
                Return CType(Data(eAdrUnit.U_AirFlA), eAreaUnit)
            End Get
            Set(ByVal Value As eAreaUnit)
                Data(eAdrUnit.U_AirFlA) = CByte(Value)
            End Set
        End Property


        '3. Abschnitt(FixValues)
        <Category("FixValue")> _
        Property FixValueDPEnable() As Boolean
            Get
                ' All seven fix-value enables share the byte at 256, using bits 0 to 6 from
                ' FixValue1Bits.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableDP))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' EnableDP is bit 0, value 1. Example: &H04 becomes &H05 when enabled, so the
                    ' temperature enable in bit 2 stays on.
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableDP)
                Else
                    ' Clearing ANDs with the inverted mask, so &H7F becomes &H7E and the six other
                    ' enables stay set.
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableDP)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueHumiEnable() As Boolean
            Get
                ' Bit 1, value 2, of byte 256.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableHumi))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableHumi)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableHumi)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueTempEnable() As Boolean
            Get
                ' Bit 2, value 4.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableTemp))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableTemp)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableTemp)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueCalcEnable() As Boolean
            Get
                ' Bit 3, value 8.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableCalc))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableCalc)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableCalc)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueAnalogInEnable() As Boolean
            Get
                ' Bit 4, value 16.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableAIn))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableAIn)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableAIn)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueFlowEnable() As Boolean
            Get
                ' Bit 5, value 32.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableFlow))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableFlow)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableFlow)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueVFlowEnable() As Boolean
            Get
                ' Bit 6, value 64. This is the highest bit FixValue1Bits defines, so bit 7 of byte
                ' 256 keeps its loaded value.
                Return CBool(Data(eAdrFix.F_EnableBits1) And CInt(FixValue1Bits.EnableVFlow))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) Or CInt(FixValue1Bits.EnableVFlow)
                Else
                    Data(eAdrFix.F_EnableBits1) = Data(eAdrFix.F_EnableBits1) And Not CInt(FixValue1Bits.EnableVFlow)
                End If
            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueDP() As Single
            Get
                ' Bytes 258 to 261, read as an IEEE single in host byte order. Four zero bytes
                ' read as 0.0, and four &HFF bytes read as NaN.
                Return BitConverter.ToSingle(Data, eAdrFix.F_DiffPress)
            End Get
            Set(ByVal Value As Single)

                ' GetBytes of a Single always gives four bytes, so exactly 258 to 261 are
                ' replaced.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_DiffPress, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueHumi() As Single
            Get
                ' Bytes 262 to 265.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Humi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_Humi, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueTemp() As Single
            Get
                ' Bytes 266 to 269.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Temp)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_Temp, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueCalc() As Single
            Get
                ' Bytes 270 to 273.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Calc)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_Calc, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueAnalogIn() As Single
            Get
                ' Bytes 274 to 277.
                Return BitConverter.ToSingle(Data, eAdrFix.F_AIn)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_AIn, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueFlow() As Single
            Get
                ' Bytes 278 to 281.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Flow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_Flow, 4)

            End Set
        End Property

        <Category("FixValue")> _
        Property FixValueVFlow() As Single
            Get
                ' Bytes 282 to 285. Nothing follows in this block up to 304 except reserve bytes.
                Return BitConverter.ToSingle(Data, eAdrFix.F_VFlow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFix.F_VFlow, 4)

            End Set
        End Property

        '4. Abschnitt(IOs)
        Enum eEndstufe
            ''' <summary>
            ''' Stored in each DAC range byte as 0 to 4: Endstufe0_1V is 0 and Endstufe4_20mA is 4.
            ''' A zeroed range byte reads as Endstufe0_1V.
            ''' </summary>
            Endstufe0_1V
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
            Endstufe4_20mA
        End Enum

        <Category("Output")> _
        Property Out1Select() As eDataSelect
            Get
                ' Any byte converts without error. The setter writes the eDataSelect value, from 0
                ' (Unused) to 7 (VFlow).
                Return CType(Data(eAdrOut.O_DAC1), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdrOut.O_DAC1) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out1Range() As eEndstufe
            Get
                ' The range byte is at block offset 2, so for DAC1 it is byte 306.
                Return CType(Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range), eEndstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out1Low() As Short
            Get
                ' A signed 16-bit value at 308 and 309.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal Value As Short)

                ' GetBytes of a Short gives two bytes. On a little-endian host, -1 is stored as
                ' &HFF &HFF and 1000 as &HE8 &H03.
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property

        <Category("Output")> _
        Property Out1Hi() As Short
            Get
                ' Bytes 310 and 311, signed, the last two bytes of the DAC1 block.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out1LoadResistor() As UShort
            Get
                ' Bytes 328 and 329, unsigned, from 0 to 65535. The unit is not set here.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC1_LoadRes)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC1_LoadRes, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out2Select() As eDataSelect
            Get
                ' Byte 312, the first byte of the DAC2 block, which sits 8 bytes after DAC1.
                Return CType(Data(eAdrOut.O_DAC2), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdrOut.O_DAC2) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out2Range() As eEndstufe
            Get
                ' 312 + 2 gives byte 314.
                Return CType(Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range), eEndstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out2Low() As Short
            Get
                ' Bytes 316 and 317, signed.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out2Hi() As Short
            Get
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out2LoadResistor() As UShort
            Get
                ' Bytes 330 and 331.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC2_LoadRes)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC2_LoadRes, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out3Select() As eDataSelect
            Get
                ' Byte 320, the base of the DAC3 block.
                Return CType(Data(eAdrOut.O_DAC3), eDataSelect)
            End Get
            Set(ByVal Value As eDataSelect)
                Data(eAdrOut.O_DAC3) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out3Range() As eEndstufe
            Get
                ' Byte 322.
                Return CType(Data(eAdrOut.O_DAC3 + eAdrOut2.O_Range), eEndstufe)
            End Get
            Set(ByVal Value As eEndstufe)
                Data(eAdrOut.O_DAC3 + eAdrOut2.O_Range) = CByte(Value)
            End Set
        End Property

        <Category("Output")> _
        Property Out3Low() As Short
            Get
                ' Bytes 324 and 325.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleLo, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out3Hi() As Short
            Get
                ' Bytes 326 and 327, the end of the DAC3 block, directly before the load resistors
                ' at 328.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC3 + eAdrOut2.O_ScaleHi, 2)

            End Set
        End Property

        <Category("Output")> _
        Property Out3LoadResistor() As UShort
            Get
                ' Bytes 332 and 333, the last load resistor.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC3_LoadRes)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrOut.O_DAC3_LoadRes, 2)

            End Set
        End Property

        '5. Abschnitt(Display)

        Enum eDisplaySel123
            ''' <summary>
            ''' None is 0, so a zeroed row byte reads as None. The numbers run 0 to 8 in declaration
            ''' order.
            ''' </summary>
            None
            DiffPressure
            Humi
            Temp
            Calc
            AnalogInput
            AmbiP
            Flow
            VFlow
        End Enum
        ''' <summary>
        ''' Same numbering as eDisplaySel123 with Area added as 9, so 0 to 8 mean the same member in
        ''' both enums and a row value can be moved between them by number.
        ''' </summary>
        Enum eDisplaySel4
            None
            DiffPressure
            Humi
            Temp
            Calc
            AnalogInput
            AmbiP
            Flow
            VFlow
            Area
        End Enum

        <Category("Display")> _
        Property DisplayRow1() As eDisplaySel123
            Get
                ' Byte 354. The second byte of the slot, 355, is left as loaded.
                Return CType(Data(eAdrDisp.D_Row1), eDisplaySel123)
            End Get
            Set(ByVal Value As eDisplaySel123)
                Data(eAdrDisp.D_Row1) = CByte(Value)
            End Set
        End Property

        <Category("Display")> _
        Property DisplayRow2() As eDisplaySel123
            Get
                ' Byte 356.
                Return CType(Data(eAdrDisp.D_Row2), eDisplaySel123)
            End Get
            Set(ByVal Value As eDisplaySel123)
                Data(eAdrDisp.D_Row2) = CByte(Value)
            End Set
        End Property

        <Category("Display")> _
        Property DisplayRow3() As eDisplaySel123
            Get
                ' Byte 358.
                Return CType(Data(eAdrDisp.D_Row3), eDisplaySel123)
            End Get
            Set(ByVal Value As eDisplaySel123)
                Data(eAdrDisp.D_Row3) = CByte(Value)
            End Set
        End Property

        ''' <summary>
        ''' Row 4 uses eDisplaySel4, which adds Area as value 9. Rows 1 to 3 stop at VFlow, value 8.
        ''' </summary>
        <Category("Display")> _
        Property DisplayRow4() As eDisplaySel4
            Get
                ' Byte 360. A stored 9 reads as Area here; in rows 1 to 3 it would be an unnamed
                ' value.
                Return CType(Data(eAdrDisp.D_Row4), eDisplaySel4)
            End Get
            Set(ByVal Value As eDisplaySel4)
                Data(eAdrDisp.D_Row4) = CByte(Value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Property PixelColor() As Color
            Get
                ' Bytes 362 and 363 are read as one word in host byte order and then decoded, so
                ' the colour returned always has full alpha.
                Dim i As UShort = BitConverter.ToUInt16(Data, eAdrDisp.D_PixCol)
                Return UShortToColor(i)
            End Get
            Set(ByVal Value As Color)
                ' Exactly two bytes are written, with the low byte of the colour word first on the
                ' usual little-endian host.
                Array.Copy(ColorToBytes(Value), 0, Data, eAdrDisp.D_PixCol, 2)
            End Set
        End Property

        ''' <summary>
        ''' Browsable(False) keeps this text duplicate out of a property grid, where PixelColor
        ''' already shows the same value as a colour.
        ''' </summary>
        <Browsable(False)> _
        Property PixelColorStr() As String
            Get
                ' The string goes through the 16-bit encoding, so it can differ from what was set:
                ' #FFFFFF comes back as #F8FCF8. This string is what XML serialization keeps,
                ' because PixelColor is XmlIgnore.
                Return System.Drawing.ColorTranslator.ToHtml(PixelColor)
            End Get
            Set(ByVal Value As String)

                ' The text goes through FromHtml and then through the PixelColor setter, so it is
                ' reduced to 16 bits before it is stored. Example: "#123456" is stored as &H11AA
                ' and reads back as "#103450".
                PixelColor = System.Drawing.ColorTranslator.FromHtml(Value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Property PixelColorAlarm() As Color
            Get
                ' Bytes 364 and 365. The constructor writes Color.Red here, which is stored as
                ' &HF800 and read back as (248, 0, 0).
                Dim i As UShort = BitConverter.ToUInt16(Data, eAdrDisp.D_PixColAlarm)
                Return UShortToColor(i)
            End Get
            Set(ByVal Value As Color)
                Array.Copy(ColorToBytes(Value), 0, Data, eAdrDisp.D_PixColAlarm, 2)
            End Set
        End Property

        <Browsable(False)> _
        Property PixelColorAlarmStr() As String
            Get
                ' Same round trip as PixelColorStr: the value reads back with the colour's low
                ' bits cleared.
                Return System.Drawing.ColorTranslator.ToHtml(PixelColorAlarm)
            End Get
            Set(ByVal Value As String)

                PixelColorAlarm = System.Drawing.ColorTranslator.FromHtml(Value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Property PixelColorPreAlarm() As Color
            Get
                ' Bytes 366 and 367.
                Dim i As UShort = BitConverter.ToUInt16(Data, eAdrDisp.D_PixColPreAlarm)
                Return UShortToColor(i)
            End Get
            Set(ByVal Value As Color)
                Array.Copy(ColorToBytes(Value), 0, Data, eAdrDisp.D_PixColPreAlarm, 2)
            End Set
        End Property

        <Browsable(False)> _
        Property PixelColorPreAlarmStr() As String
            Get
                ' Same round trip as PixelColorStr. The constructor does not set this colour, so
                ' it starts as 0 and reads as #000000.
                Return System.Drawing.ColorTranslator.ToHtml(PixelColorPreAlarm)
            End Get
            Set(ByVal Value As String)

                PixelColorPreAlarm = System.Drawing.ColorTranslator.FromHtml(Value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Property BackgroundColor() As Color
            Get
                ' Bytes 368 and 369, the last colour slot before the dimming byte at 370.
                Dim i As UShort = BitConverter.ToUInt16(Data, eAdrDisp.D_BackColor)
                Return UShortToColor(i)
            End Get
            Set(ByVal Value As Color)
                Array.Copy(ColorToBytes(Value), 0, Data, eAdrDisp.D_BackColor, 2)
            End Set
        End Property

        <Browsable(False)> _
        Property BackgroundColorStr() As String
            Get
                ' Same round trip as PixelColorStr. Black is stored as 0, so it round-trips
                ' exactly.
                Return System.Drawing.ColorTranslator.ToHtml(BackgroundColor)
            End Get
            Set(ByVal Value As String)

                BackgroundColor = System.Drawing.ColorTranslator.FromHtml(Value)
            End Set
        End Property

        ''' <summary>
        ''' BL100 is 0 and BL20 is 8, each step one member further. The value is written to byte
        ''' 370.
        ''' </summary>
        Enum eDisplayDim
            BL100
            BL90
            BL80
            BL70
            BL60
            BL50
            BL40
            BL30
            BL20
        End Enum

        <Category("Display")> _
        Property BacklightBrightness() As eDisplayDim
            Get
                Return CType(Data(eAdrDisp.D_Dimm), eDisplayDim)
            End Get
            Set(ByVal Value As eDisplayDim)
                ' The cast writes 0 to 8 from the enum. The getter returns any other loaded byte
                ' as an unnamed eDisplayDim value.
                Data(eAdrDisp.D_Dimm) = CType(Value, Byte)
            End Set
        End Property

        '6. Abschnitt(Calculation)
        <Category("Calculation")> _
        Property Calculation() As eCalculation
            Get
                ' Byte 400. A loaded byte above 9 reads back as an unnamed eCalculation value,
                ' without error.
                Return CType(Data(eAdrCalculation.C_CalcType), eCalculation)
            End Get
            Set(ByVal Value As eCalculation)
                ' The enum is narrowed to a byte implicitly; its values run from 0 to 9.
                Data(eAdrCalculation.C_CalcType) = Value
            End Set
        End Property

        '7. Abschnitt(Alarm)
        <Category("Alarm")> _
        Property AlarmDPEnable() As Boolean
            Get
                ' All seven alarm enables share the byte at 416, using bits 0 to 6 from
                ' Alarm1Bits.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.DiffPressureEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Example: with byte 416 at &H06, enabling this alarm gives &H07 and leaves
                    ' the humidity and temperature enables set.
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.DiffPressureEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.DiffPressureEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmHumiEnable() As Boolean
            Get
                ' Bit 1, value 2, of byte 416.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.HumiEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.HumiEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.HumiEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmTempEnable() As Boolean
            Get
                ' Bit 2, value 4.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.TempEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.TempEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.TempEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmCalcEnable() As Boolean
            Get
                ' Bit 3, value 8.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.CalcEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.CalcEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.CalcEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmAnalogInEnable() As Boolean
            Get
                ' Bit 4, value 16.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.AnalogInEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.AnalogInEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.AnalogInEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmFlowEnable() As Boolean
            Get
                ' Bit 5, value 32.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.FlowEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.FlowEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.FlowEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmVFlowEnable() As Boolean
            Get
                ' Bit 6, value 64, the last of the seven alarm enables. Bit 7 of byte 416 keeps
                ' its loaded value.
                Return CBool(Data(eAdrAlarm.A_Bits1) And CInt(Alarm1Bits.VFlowEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) Or CInt(Alarm1Bits.VFlowEnable)
                Else
                    Data(eAdrAlarm.A_Bits1) = Data(eAdrAlarm.A_Bits1) And Not CInt(Alarm1Bits.VFlowEnable)
                End If
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmDPLow() As Single
            Get
                ' Bytes 418 to 421, the start of the DiffPress group. Like every Single here, four
                ' &HFF bytes read as NaN.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_DiffPressLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmDPHi() As Single
            Get
                ' Bytes 422 to 425.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_DiffPressHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmDPHy() As Single
            Get
                ' Bytes 426 to 429.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_DiffPressHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_DiffPressHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmDP() As Single
            Get
                ' Bytes 430 to 433, the last value of the DiffPress group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreDiffPress)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreDiffPress, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmHumiLow() As Single
            Get
                ' Bytes 434 to 437, the start of the Humi group, 16 bytes after the DiffPress
                ' group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_HumiLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmHumiHi() As Single
            Get
                ' Bytes 438 to 441.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_HumiHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmHumiHy() As Single
            Get
                ' Bytes 442 to 445.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_HumiHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_HumiHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmHumi() As Single
            Get
                ' Bytes 446 to 449.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreHumi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreHumi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmTempLow() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_TempLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmTempHi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_TempHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmTempHy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_TempHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmTemp() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreTemp)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreTemp, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmCalcLow() As Single
            Get
                ' Bytes 466 to 469, the start of the Calc group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_CalcLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmCalcHi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_CalcHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmCalcHy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CalcHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_CalcHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmCalc() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreCalc)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreCalc, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmAnalogInLow() As Single
            Get
                ' Bytes 482 to 485, the start of the AIn group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AInLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_AInLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmAnalogInHi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AInHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_AInHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmAnalogInHy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_AInHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_AInHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmAnalogIn() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreAIn)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreAIn, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmFlowLow() As Single
            Get
                ' Bytes 498 to 501, the start of the Flow group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_FlowLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmFlowHi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_FlowHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmFlowHy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_FlowHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmFlow() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreFlow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreFlow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmVFlowLow() As Single
            Get
                ' Bytes 514 to 517, the start of the VFlow group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowLow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_VFlowLow, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmVFlowHi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowHi)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_VFlowHi, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property AlarmVFlowHy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowHy)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_VFlowHy, 4)
            End Set
        End Property

        <Category("Alarm")> _
        Property PreAlarmVFlow() As Single
            Get
                ' Bytes 526 to 529, the last alarm value before A_Reserve1 at 530.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreVFlow)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAlarm.A_PreVFlow, 4)
            End Set
        End Property

        '8. Abschnitt(Relais)
        Enum eRelaisAlarmMode
            ''' <summary>
            ''' Off is 0, so a zeroed source byte reads as Off. BothAlarm's value 3 equals the two
            ''' RelaisSrcBits masks combined, 1 Or 2, and LowAlarm and HighAlarm equal each mask
            ''' alone.
            ''' </summary>
            Off
            LowAlarm
            HighAlarm
            BothAlarm
        End Enum

        <Category("Relais")> _
        Property RelaisDiffPressureAlarm() As eRelaisAlarmMode
            Get
                Return CType(Data(eAdrRelais.R_SrcDp), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                ' The enum is narrowed to a byte implicitly; its values run from 0 (Off) to 3
                ' (BothAlarm).
                Data(eAdrRelais.R_SrcDp) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisHumiAlarm() As eRelaisAlarmMode
            Get
                ' Byte 546.
                Return CType(Data(eAdrRelais.R_SrcHumi), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcHumi) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisTempAlarm() As eRelaisAlarmMode
            Get
                ' Byte 548.
                Return CType(Data(eAdrRelais.R_SrcTemp), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcTemp) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisCalcAlarm() As eRelaisAlarmMode
            Get
                ' Byte 550.
                Return CType(Data(eAdrRelais.R_SrcCalc), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcCalc) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisAnalogInAlarm() As eRelaisAlarmMode
            Get
                ' Byte 552.
                Return CType(Data(eAdrRelais.R_SrcAIn), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcAIn) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisFlowAlarm() As eRelaisAlarmMode
            Get
                ' Byte 554.
                Return CType(Data(eAdrRelais.R_SrcFlow), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcFlow) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisVFlowAlarm() As eRelaisAlarmMode
            Get
                ' Byte 556, the last source byte before the off flags at 558.
                Return CType(Data(eAdrRelais.R_SrcVFlow), eRelaisAlarmMode)
            End Get
            Set(ByVal Value As eRelaisAlarmMode)
                Data(eAdrRelais.R_SrcVFlow) = Value
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisOffEndOfAlarm() As Boolean
            Get
                ' Both off flags share the byte at 558: bit 0 is end of alarm and bit 1 is after
                ' max time.
                Return CBool(Data(eAdrRelais.R_OffFlags) And CInt(RelaisOffBits.EndOfAlarm))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Example: with byte 558 at 2, the after-max-time flag, enabling this flag
                    ' gives 3 and both flags are set.
                    Data(eAdrRelais.R_OffFlags) = Data(eAdrRelais.R_OffFlags) Or CInt(RelaisOffBits.EndOfAlarm)
                Else
                    Data(eAdrRelais.R_OffFlags) = Data(eAdrRelais.R_OffFlags) And Not CInt(RelaisOffBits.EndOfAlarm)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisOffAfterMaxTime() As Boolean
            Get
                ' Bit 1, value 2, of byte 558.
                Return CBool(Data(eAdrRelais.R_OffFlags) And CInt(RelaisOffBits.AfterMaxTime))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrRelais.R_OffFlags) = Data(eAdrRelais.R_OffFlags) Or CInt(RelaisOffBits.AfterMaxTime)
                Else
                    Data(eAdrRelais.R_OffFlags) = Data(eAdrRelais.R_OffFlags) And Not CInt(RelaisOffBits.AfterMaxTime)
                End If
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisAlarmOnDelay() As UShort
            Get
                ' Bytes 560 and 561, unsigned, from 0 to 65535. The time unit is not set here.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_OnDelay)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrRelais.R_OnDelay, 2)
            End Set
        End Property

        <Category("Relais")> _
        Property RelaisAlarmTimeout() As UShort
            Get
                ' Bytes 562 and 563.
                Return BitConverter.ToUInt16(Data, eAdrRelais.R_AlarmTimeout)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrRelais.R_AlarmTimeout, 2)
            End Set
        End Property

        '9. Abschnitt(AnalogIn)
        Enum eAnalogIn

            ''' <summary>
            ''' VOLTAGE_0_10 is 0 and CURRENT_USER is 6. A zeroed select byte at 578 reads as
            ''' VOLTAGE_0_10.
            ''' </summary>
            VOLTAGE_0_10

            CURRENT_0_20

            CURRENT_4_20

            CURRENT_0_24

            CURRENT_4_24

            VOLTAGE_USER

            CURRENT_USER

        End Enum

        <Category("AnalogIn")> _
        Property AnalogInAutoUnit() As Boolean
            Get
                ' Only bit 0 of the byte at 576 is used.
                Return CBool(Data(eAdrAnalogIn.A_Bits1) And CInt(Analog1Bits.InputAutoUnit))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) Or CInt(Analog1Bits.InputAutoUnit)
                Else
                    Data(eAdrAnalogIn.A_Bits1) = Data(eAdrAnalogIn.A_Bits1) And Not CInt(Analog1Bits.InputAutoUnit)
                End If
            End Set
        End Property

        <Category("AnalogIn")> _
        Property AnalogInType() As eAnalogIn
            Get
                ' Byte 578. A loaded byte above 6 reads as an unnamed eAnalogIn value.
                Return CType(Data(eAdrAnalogIn.A_AInSelect), eAnalogIn)
            End Get
            Set(ByVal Value As eAnalogIn)
                Data(eAdrAnalogIn.A_AInSelect) = CByte(Value)
            End Set
        End Property

        <Category("AnalogIn")> _
        Property AnalogInRangeLow() As Short
            Get
                ' Bytes 580 and 581, signed, from -32768 to 32767.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInRangeLo)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAnalogIn.A_AInRangeLo, 2)

            End Set
        End Property

        <Category("AnalogIn")> _
        Property AnalogInRangeHigh() As Short
            Get
                ' Bytes 582 and 583.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInRangeHigh)
            End Get
            Set(ByVal Value As Short)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAnalogIn.A_AInRangeHigh, 2)

            End Set
        End Property

        <Category("AnalogIn")> _
        Property AnalogInScaleLow() As Short
            Get
                ' Bytes 584 and 585.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInScaleLo)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAnalogIn.A_AInScaleLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Property AnalogInScaleHigh() As Short
            Get
                ' Bytes 586 and 587, the last analog-input word before A_Reserve1 at 588.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInScaleHi)
            End Get
            Set(ByVal Value As Short)
                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrAnalogIn.A_AInScaleHi, 2)
            End Set
        End Property

        '10. Abschnitt(Ethernet)
        <Category("Ethernet")> _
        Property DHCP() As Boolean
            Get
                ' Only bit 0 of the byte at 608 is used.
                Return CBool(Data(eAdrEthernet.D_Bits1) And CInt(Ethernet1Bits.DHCPEnable))
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdrEthernet.D_Bits1) = Data(eAdrEthernet.D_Bits1) Or CInt(Ethernet1Bits.DHCPEnable)
                Else
                    Data(eAdrEthernet.D_Bits1) = Data(eAdrEthernet.D_Bits1) And Not CInt(Ethernet1Bits.DHCPEnable)
                End If
            End Set
        End Property

        <Category("Ethernet")> _
        Property IP() As String
            Get
                ' An IPAddress built from a 4-byte array is IPv4, so ToString gives dotted decimal
                ' text. Four zero bytes read as 0.0.0.0.
                Dim i(3) As Byte
                Array.Copy(Data, eAdrEthernet.D_IP, i, 0, 4)
                Return New System.Net.IPAddress(i).ToString
            End Get
            Set(ByVal Value As String)
                Dim i As New System.Net.IPAddress(0L)
                ' Text that cannot be parsed throws FormatException before any byte is written.
                ' TryParse replaces the initial IPAddress(0).
                If System.Net.IPAddress.TryParse(Value, i) = False Then Throw New System.FormatException("Invalid IP")
                ' Only four bytes are copied from the parsed address.
                Array.Copy(i.GetAddressBytes, 0, Data, eAdrEthernet.D_IP, 4)
            End Set
        End Property

        <Category("Ethernet")> _
        Property Subnet() As String
            Get
                ' Bytes 614 to 617, decoded the same way as IP.
                Dim i(3) As Byte
                Array.Copy(Data, eAdrEthernet.D_SUB, i, 0, 4)
                Return New System.Net.IPAddress(i).ToString
            End Get
            Set(ByVal Value As String)
                Dim i As New System.Net.IPAddress(0L)
                ' Same parsing and 4-byte copy as IP.
                If System.Net.IPAddress.TryParse(Value, i) = False Then Throw New System.FormatException("Invalid IP")
                Array.Copy(i.GetAddressBytes, 0, Data, eAdrEthernet.D_SUB, 4)
            End Set
        End Property

        <Category("Ethernet")> _
        Property Gateway() As String
            Get
                ' Bytes 618 to 621.
                Dim i(3) As Byte
                Array.Copy(Data, eAdrEthernet.D_GATE, i, 0, 4)
                Return New System.Net.IPAddress(i).ToString
            End Get
            Set(ByVal Value As String)
                Dim i As New System.Net.IPAddress(0L)
                ' Same parsing and 4-byte copy as IP.
                If System.Net.IPAddress.TryParse(Value, i) = False Then Throw New System.FormatException("Invalid IP")
                Array.Copy(i.GetAddressBytes, 0, Data, eAdrEthernet.D_GATE, 4)
            End Set
        End Property

        '11. Abschnitt(RS485)
        Enum eModbusMode
            ''' <summary>
            ''' WordSwap is 0 and NoChange is 3, so a zeroed byte at 642 reads as WordSwap.
            ''' </summary>
            WordSwap
            ByteSwap
            ByteWordSwap
            NoChange
        End Enum

        <Category("RS485")> _
        Property RS485Address() As UShort
            Get
                ' Bytes 640 and 641, unsigned, in host byte order.
                Return BitConverter.ToUInt16(Data, eAdrRS485.R_Addr)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrRS485.R_Addr, 2)
            End Set
        End Property

        <Category("RS485")> _
        Property ModbusMode() As eModbusMode
            Get
                Return CType(Data(eAdrRS485.R_ModBusMode), eModbusMode)
            End Get
            Set(ByVal Value As eModbusMode)
                ' The enum is narrowed to a byte implicitly; its values run from 0 to 3.
                Data(eAdrRS485.R_ModBusMode) = Value
            End Set
        End Property

        '12. Abschnitt(Schalter)
        <Category("Switches")> _
        Property SwitchLockState() As Boolean
            Get
                ' Any nonzero byte reads as locked. The setter writes exactly 1 or 0.
                Return CBool(Data(eAdrSwitches.S_Lock))
            End Get
            Set(ByVal Value As Boolean)
                ' IIf returns an Object holding 1 or 0, and CByte turns it into the stored byte.
                Data(eAdrSwitches.S_Lock) = CByte(IIf(Value = True, 1, 0))
            End Set
        End Property

        '13. Abschnitt(Ventile)
        <Category("Valves")> _
        Property ValvesZeroAdjustRepeatTime() As UInteger
            Get
                ' A 4-byte unsigned value at 674 to 677.
                Return BitConverter.ToUInt32(Data, eAdrValves.V_ZAdjRep)
            End Get
            Set(ByVal Value As UInteger)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrValves.V_ZAdjRep, 4)
            End Set
        End Property

        <Category("Flow")> _
        Property FlowArea() As Single
            Get
                ' Area and the factor are 4-byte Singles at 690 and 694.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_Area)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFlow.F_Area, 4)
            End Set
        End Property

        <Category("Flow")> _
        Property FlowKLFact() As Single
            Get
                ' Bytes 694 to 697.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_KLFact)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdrFlow.F_KLFact, 4)
            End Set
        End Property


#End Region

        Public ReadOnly Property [ReadCommand]() As String
            Get
                ' Reads the whole block: device address 1024 and 1024 bytes give "ERD
                ' 0;01024;1024;". The 000 format pads short numbers but does not cut long ones, so
                ' the 4-digit length is printed in full.
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property

        ''' <summary>
        ''' Parses semicolon-separated decimal bytes into Data, starting at index 0. The last split
        ''' element is skipped because a reply that ends in ";" leaves an empty string there. If the
        ''' reply has no trailing separator, its last value is dropped. Bytes past the parsed count
        ''' keep their old values. The ByRef string is never changed.
        ''' </summary>
        Public Sub SetData(ByRef [DataString] As String) Implements IReadProperty.SetData

            Try

                ' An empty string splits into one element, so the loop does not run and Data stays
                ' as it was.
                Dim Daten() As String = [DataString].Split(";"c)

                ' Example: the reply "5;7;" splits into "5", "7" and "", so the loop sets Data(0)
                ' to 5 and Data(1) to 7. Zero-padded fields such as "007" parse as 7.
                For i As Integer = 0 To Daten.Length - 2

                    ' A field that is not a decimal from 0 to 255, or more fields than Data holds,
                    ' throws here. The exception goes to Communication.ExceptionHandling, and any
                    ' bytes written before it stay changed.
                    Data(i) = Byte.Parse(Daten(i))

                Next

            Catch ex As Exception
                ' Nothing is rethrown after the handler call, so a caller cannot tell from
                ' SetData's return alone how many bytes were replaced.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        <Browsable(False)> _
        Public ReadOnly Property [WriteCommand]() As String() Implements IWriteProperty.WriteCommand

            Get
                ' 1024 bytes divided into 32-byte chunks gives 32 chunks. Ceiling rounds any
                ' remainder up to one more chunk.
                Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
                ' Cmd(Anzahl) declares Anzahl + 1 elements: one "EWR" for each chunk and a final
                ' "TST". GetData returns an array of the same length, entry for entry, so the
                ' chunk size and the extra last entry must change in both places together.
                Dim Cmd(Anzahl) As [String]

                ' Every chunk gets the same command name. The chunk's address travels in the
                ' matching GetData text at the same index.
                For i As Integer = 0 To Anzahl - 1
                    Cmd(i) = "EWR"
                Next
                Cmd(Anzahl) = "TST"
                Return Cmd
            End Get

        End Property

        ''' <summary>
        ''' Builds one text per 32-byte chunk. Each text holds "0;", then the chunk's device address
        ''' as 5 digits, then each byte as 3 digits followed by ";". Example: the second chunk
        ''' starts "0;01056;" and carries Data(32) to Data(63), 136 characters in all.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            ' 1024 / 32 gives exactly 32 chunks.
            Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
            ' Indices 0 to 31 take the chunk texts, and index 32 takes the closing entry set after
            ' the loop.
            Dim Cmd(Anzahl) As String

            For i As Integer = 0 To Anzahl - 1

                ' The chunk's device address is the block address plus its byte offset: 1024 + i *
                ' 32, ending at 2016 for the last chunk.
                Dim Temp As [String] = [String].Format("0;{0:00000};", Address + (i * 32))

                For z As Integer = 0 To 31

                    ' The position in Data: the second chunk (i = 1) with z = 5 gives 37.
                    Dim ZahlZ As Integer = (i * 32) + z

                    ' Ends a short last chunk when the size is not a multiple of 32. With 1024
                    ' bytes, every chunk is full.
                    If ZahlZ >= Data.Length Then Exit For

                    ' Each byte takes three digits and a separator, so 7 becomes "007;" and 255
                    ' stays "255;". Every full chunk therefore adds exactly 128 characters to its
                    ' 8-character prefix.
                    Temp += [String].Format("{0:000};", Data(ZahlZ))

                Next

                Cmd(i) = Temp

            Next
            ' This closing entry sits at the same index as "TST" in WriteCommand.
            Cmd(Anzahl) = "1;0;0;"
            Return Cmd

        End Function

#Region "New"
        ''' <summary>
        ''' Defaults written into the zeroed buffer. Anything not set here stays 0, which is the
        ''' first member for enum bytes and off for flags.
        ''' </summary>
        Public Sub New()

            ' These strings go through the IP, Subnet and Gateway setters, so each is parsed and
            ' stored as 4 bytes at 610, 614 and 618.
            IP = "192.168.1.1"
            Subnet = "255.255.255.0"
            Gateway = "192.168.1.0"
            ' White is stored as &HFFFF and reads back as (248, 252, 248).
            Me.PixelColor = Color.White
            ' Color.Red, (255, 0, 0), is stored as &HF800 in bytes 364 and 365.
            Me.PixelColorAlarm = Color.Red
            ' Black encodes to 0, the same as the bytes' initial value.
            Me.BackgroundColor = Color.Black
            ' BL100 is 0, so this leaves the byte at its initial value.
            Me.BacklightBrightness = eDisplayDim.BL100

        End Sub

#End Region

#Region "Functions"
        ''' <summary>
        ''' Masks for the 16-bit colour word: red uses bits 15 to 11, green bits 10 to 5, and blue
        ''' bits 4 to 0.
        ''' </summary>
        Private Shared ReadOnly redMask As UShort = &HF800 'b1111100000000000
        Private Shared ReadOnly greenMask As UShort = &H7E0 'b0000011111100000
        Private Shared ReadOnly blueMask As UShort = &H1F 'b0000000000011111

        ''' <summary>
        ''' Decodes RGB565, which holds 5 bits of red, 6 of green and 5 of blue. Each field is moved
        ''' to the top of its byte and the low bits stay zero, so full intensity comes back as 248
        ''' or 252, never 255. Example: &amp;HFFFF gives (248, 252, 248).
        ''' </summary>
        Private Function UShortToColor(ByVal Value As UShort) As Color
            ' Example: for &HF800, the AND keeps &HF800 and the shift right by 8 gives &HF8, which
            ' is 248.
            Dim red As UShort = CUShort((Value And redMask) >> 8)
            ' Example: for &H07E0, the shift right by 3 gives &HFC, which is 252.
            Dim green As UShort = CUShort((Value And greenMask) >> 3)
            ' Blue is shifted left because its field sits at the bottom of the word. For &H001F,
            ' the shift by 3 gives &HF8, which is 248.
            Dim blue As UShort = CUShort((Value And blueMask) << 3)
            ' FromArgb with three components gives alpha 255, so a stored colour always reads back
            ' opaque.
            UShortToColor = Color.FromArgb(red, green, blue)
        End Function

        ''' <summary>
        ''' Encodes to RGB565 by keeping the top 5, 6 and 5 bits of red, green and blue. The low
        ''' bits are dropped and alpha is ignored. Example: Color.Red (255, 0, 0) gives &amp;HF800,
        ''' returned as two bytes in BitConverter order.
        ''' </summary>
        Private Function ColorToBytes(ByVal Color As Color) As Byte()

            ' The components are widened to UShort before shifting, so 255 shifted left by 8
            ' becomes &HFF00 instead of overflowing a Byte.
            Dim red As UShort = Color.R
            Dim green As UShort = Color.G
            Dim blue As UShort = Color.B

            ' Example: green 128 shifted by 3 is &H400, inside greenMask, and decodes back to 128.
            ' Blue 255 shifted right by 3 is 31, the full blue field.
            Return System.BitConverter.GetBytes(((red << 8) And redMask) Or ((green << 3) And greenMask) Or ((blue >> 3) And blueMask))

        End Function
#End Region

#Region "BitEnumeration"
        Private Enum Device1Bits
            ''' <summary>
            ''' Used on byte 0 by TrendEnable.
            ''' </summary>
            TrendEnable = 1 << 0
            'Trend Enable
        End Enum

        Private Enum Disp1Bits
            Blink = 1 << 0
            'Blink
        End Enum

        ''' <summary>
        ''' Bits 0 to 6 on byte 416, in the same order as the groups in eAdrAlarm.
        ''' </summary>
        Private Enum Alarm1Bits
            DiffPressureEnable = 1 << 0
            HumiEnable = 1 << 1
            TempEnable = 1 << 2
            CalcEnable = 1 << 3
            AnalogInEnable = 1 << 4
            FlowEnable = 1 << 5
            VFlowEnable = 1 << 6
        End Enum

        ''' <summary>
        ''' Used on byte 558 by the two relay off flags.
        ''' </summary>
        Private Enum RelaisOffBits
            EndOfAlarm = 1 << 0
            AfterMaxTime = 1 << 1
        End Enum

        ''' <summary>
        ''' Used on byte 576 by AnalogInAutoUnit.
        ''' </summary>
        Private Enum Analog1Bits
            InputAutoUnit = 1 << 0
        End Enum

        Private Enum RelaisSrcBits
            OnLowAarm = 1 << 0
            OnHighAarm = 1 << 1
        End Enum

        ''' <summary>
        ''' Used on byte 256 by the seven FixValue enables.
        ''' </summary>
        Private Enum FixValue1Bits
            EnableDP = 1 << 0
            EnableHumi = 1 << 1
            EnableTemp = 1 << 2
            EnableCalc = 1 << 3
            EnableAIn = 1 << 4
            EnableFlow = 1 << 5
            EnableVFlow = 1 << 6
        End Enum

        ''' <summary>
        ''' Used on byte 608 by DHCP.
        ''' </summary>
        Private Enum Ethernet1Bits
            DHCPEnable = 1 << 0
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' A 256-byte block at device address 768 holding calibration values, temperature limits, write
    ''' protection and scaling words.
    ''' </summary>
    Public Class DeviceInternalData
        Implements IReadProperty, IWriteProperty

#Region "Member"
        ''' <summary>
        ''' &amp;H300 is device address 768, and Data(&amp;HFF) declares 256 bytes.
        ''' </summary>
        Private Const Address As Integer = &H300
        ''' <summary>
        ''' Starts all zero until SetData or a setter writes into it. GetData sends all 256 bytes,
        ''' including those no property maps.
        ''' </summary>
        Private Data(&HFF) As Byte
#End Region

#Region "Address-Struct"
        ''' <summary>
        ''' Offsets mix decimal and hex. The scaling words start at &amp;H64, which is 100, and run
        ''' in 2-byte steps up to &amp;H74, which is 116. WriteProtection is a single byte at 88.
        ''' </summary>
        Private Enum eAdr
            ''' <summary>
            ''' Each pressure calibration value is a 4-byte Single: offset and gain for Rag at 0 and
            ''' 4, and for User at 8 and 12.
            ''' </summary>
            ID_PressureOffsetRag = 0
            ID_PressureGainRag = 4
            ID_PressureOffsetUser = 8
            ID_PressureGainUser = 12
            ID_PressureOffsetMoving = 16
            ID_PressureOffsetZero = 20
            ID_Reserve1 = 24

            ''' <summary>
            ''' The analog input values cover 28 to 43, and the PT100 values cover 48 to 71.
            ''' </summary>
            ID_AInOffset = 28
            ID_AInGain = 32
            ID_AInRes = 36
            ID_AInRefVolt = 40
            ID_Reserve2 = 44

            ID_PT100OffsetRag = 48
            ID_PT100GainRag = 52
            ID_PT100OffsetUser = 56
            ID_PT100GainUser = 60
            ID_MinTemp = 64
            ID_MaxTemp = 68
            ID_Reserve3 = 72

            ID_WriteProtection = 88
            ID_Reserve4 = 90

            ID_ScaleHumi = &H64
            ID_ScaleTemp = &H66
            ID_ScaleDiffP = &H68
            ID_ScaleCalc = &H6A
            ID_ScaleAIn = &H6C
            ID_ScaleFlow = &H6E
            ID_ScaleVFlow = &H70
            ID_ScaleAmbiP = &H72
            ID_ScaleITemp = &H74
            ID_Reserve5 = &H76
        End Enum
#End Region

#Region "Pressure"
        <Category("Pressure")> _
        Property PressureOffsetRag() As Single
            Get
                ' Bytes 0 to 3, in host byte order.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetRag)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PressureOffsetRag, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Property PressureGainRag() As Single
            Get
                ' Bytes 4 to 7.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureGainRag)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PressureGainRag, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Property PressureOffsetUser() As Single
            Get
                ' Bytes 8 to 11.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetUser)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PressureOffsetUser, 4)
            End Set
        End Property

        <Category("Pressure")> _
        Property PressureGainUser() As Single
            Get
                ' Bytes 12 to 15.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureGainUser)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PressureGainUser, 4)
            End Set
        End Property

        ''' <summary>
        ''' Read-only, so this value changes only through SetData.
        ''' </summary>
        <Category("Pressure")> _
        ReadOnly Property OffsetMoving() As Single
            Get
                ' Bytes 16 to 19.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetMoving)
            End Get
        End Property

        ''' <summary>
        ''' Reads the ID_PressureOffsetZero slot. Like OffsetMoving, it is read-only.
        ''' </summary>
        <Category("Pressure")> _
        ReadOnly Property OffsetOver() As Single
            Get
                ' Bytes 20 to 23.
                Return BitConverter.ToSingle(Data, eAdr.ID_PressureOffsetZero)
            End Get
        End Property

        ''' <summary>
        ''' Has no Category attribute, so a property grid lists it under its default category rather
        ''' than Pressure.
        ''' </summary>
        Public Property WriteProtection As Byte
            Get
                ' Byte 88 is passed through as is, 0 to 255. What each value means is not set
                ' here.
                Return Data(eAdr.ID_WriteProtection)
            End Get
            Set(value As Byte)
                Data(eAdr.ID_WriteProtection) = value
            End Set
        End Property


#End Region

#Region "Analog In"
        <Category("Analog In")> _
        Property AnalogInOffset() As Single
            Get
                ' Bytes 28 to 31.
                Return BitConverter.ToSingle(Data, eAdr.ID_AInOffset)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_AInOffset, 4)
            End Set
        End Property

        <Category("Analog In")> _
        Property AnalogInGain() As Single
            Get
                ' Bytes 32 to 35.
                Return BitConverter.ToSingle(Data, eAdr.ID_AInGain)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_AInGain, 4)
            End Set
        End Property

        <Category("Analog In")> _
        Property AnalogInResistor() As Single
            Get
                ' Bytes 36 to 39.
                Return BitConverter.ToSingle(Data, eAdr.ID_AInRes)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_AInRes, 4)
            End Set
        End Property

        <Category("Analog In")> _
        Property AnalogInRefVolt() As UShort
            Get
                ' Uses only the first two of the four bytes from 40 to 43.
                Return BitConverter.ToUInt16(Data, eAdr.ID_AInRefVolt)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_AInRefVolt, 2)
            End Set
        End Property
#End Region

#Region "PT100"
        <Category("PT100")> _
        Property PT100OffsetRag() As Single
            Get
                ' Bytes 48 to 51.
                Return BitConverter.ToSingle(Data, eAdr.ID_PT100OffsetRag)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PT100OffsetRag, 4)
            End Set
        End Property

        <Category("PT100")> _
        Property PT100GainRag() As Single
            Get
                ' Bytes 52 to 55.
                Return BitConverter.ToSingle(Data, eAdr.ID_PT100GainRag)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PT100GainRag, 4)
            End Set
        End Property

        <Category("PT100")> _
        Property PT100OffsetUser() As Single
            Get
                ' Bytes 56 to 59.
                Return BitConverter.ToSingle(Data, eAdr.ID_PT100OffsetUser)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PT100OffsetUser, 4)
            End Set
        End Property

        <Category("PT100")> _
        Property PT100GainUser() As Single
            Get
                ' Bytes 60 to 63.
                Return BitConverter.ToSingle(Data, eAdr.ID_PT100GainUser)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_PT100GainUser, 4)
            End Set
        End Property

        <Category("PT100")> _
        Property MinTemp() As Single
            Get
                ' Bytes 64 to 67.
                Return BitConverter.ToSingle(Data, eAdr.ID_MinTemp)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_MinTemp, 4)
            End Set
        End Property

        <Category("PT100")> _
        Property MaxTemp() As Single
            Get
                ' Bytes 68 to 71, directly before ID_Reserve3 at 72.
                Return BitConverter.ToSingle(Data, eAdr.ID_MaxTemp)
            End Get
            Set(ByVal Value As Single)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_MaxTemp, 4)
            End Set
        End Property
#End Region

#Region "Scaling"
        <Category("Scaling")> _
        Property ScaleHumi() As UShort
            Get
                ' Bytes 100 and 101 (&H64 and &H65), unsigned.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleHumi)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleHumi, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleTemp() As UShort
            Get
                ' Bytes 102 and 103.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleTemp)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleTemp, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleDiffP() As UShort
            Get
                ' Bytes 104 and 105.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleDiffP)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleDiffP, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleCalc() As UShort
            Get
                ' Bytes 106 and 107.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleCalc)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleCalc, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleAIn() As UShort
            Get
                ' Bytes 108 and 109.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleAIn)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleAIn, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleFlow() As UShort
            Get
                ' Bytes 110 and 111.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleFlow)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleFlow, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleVFlow() As UShort
            Get
                ' Bytes 112 and 113.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleVFlow)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleVFlow, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleAmbiP() As UShort
            Get
                ' Bytes 114 and 115.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleAmbiP)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleAmbiP, 2)
            End Set
        End Property

        <Category("Scaling")> _
        Property ScaleITemp() As UShort
            Get
                ' Bytes 116 and 117, the last scaling word before ID_Reserve5 at &H76.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ScaleITemp)
            End Get
            Set(ByVal Value As UShort)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.ID_ScaleITemp, 2)
            End Set
        End Property
#End Region
#Region "Command_Properties"
        Public ReadOnly Property [ReadCommand]() As String
            Get
                ' Gives "ERD 0;00768;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property [WriteCommand]() As String() Implements IWriteProperty.WriteCommand

            Get
                ' 256 / 32 gives exactly 8 chunks.
                Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
                ' Eight chunks of 32 bytes, each with one "EWR". Unlike DeviceProperties, no
                ' closing entry is added, and GetData matches this length.
                Dim Cmd(Anzahl - 1) As [String]

                For i As Integer = 0 To Anzahl - 1
                    Cmd(i) = "EWR"
                Next

                Return Cmd
            End Get

        End Property



        ''' <summary>
        ''' Same chunk format as DeviceProperties.GetData, with addresses 00768 to 00992 and no
        ''' closing entry.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            ' Eight chunks of 32 bytes.
            Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
            Dim Cmd(Anzahl - 1) As String

            For i As Integer = 0 To Anzahl - 1

                Dim Temp As [String] = [String].Format("0;{0:00000};", Address + (i * 32))

                For z As Integer = 0 To 31

                    Dim ZahlZ As Integer = (i * 32) + z

                    ' Never true for a 256-byte block, because every chunk is full.
                    If ZahlZ >= Data.Length Then Exit For

                    ' Three digits per byte, the same as in DeviceProperties.GetData.
                    Temp += [String].Format("{0:000};", Data(ZahlZ))

                Next

                Cmd(i) = Temp

            Next

            ' Eight strings, matching the eight EWR entries of WriteCommand index for index.
            Return Cmd

        End Function

        ''' <summary>
        ''' Same parsing rules as DeviceProperties.SetData: the last split element is skipped, and
        ''' bytes written before an error stay changed.
        ''' </summary>
        Public Sub SetData(ByRef [DataString] As String) Implements IReadProperty.SetData

            Try

                Dim Daten() As String = [DataString].Split(";"c)

                For i As Integer = 0 To Daten.Length - 2

                    ' A reply with 256 values and a trailing ";" fills Data(0) to Data(255). A
                    ' 257th value raises IndexOutOfRangeException, which the Catch below handles.
                    Data(i) = Byte.Parse(Daten(i))

                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

#End Region
#Region "New"
        ''' <summary>
        ''' Every byte starts at 0 until SetData fills the block.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A 256-byte block at device address 512 holding paired dates and IDs for firmware updates and
    ''' for pressure and PT100 adjustments.
    ''' </summary>
    <Serializable()> _
    Public Class DeviceFDAInfo
        Implements IReadProperty, IWriteProperty

#Region "Member"
        ''' <summary>
        ''' &amp;H200 is device address 512.
        ''' </summary>
        Private Const Address As Integer = &H200
        ''' <summary>
        ''' Declares 256 bytes, &amp;H0 to &amp;HFF.
        ''' </summary>
        Private Data(&HFF) As Byte
#End Region

#Region "Property"
        '<-- neue Daten

        <Category("Firmware")> _
        Property UpdateDate() As DateTime
            Get
                ' Bytes 0 to 3.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UpdateDate)

                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' Same 5-second encoding and epoch as DeviceProperties.FDADate. An all-ones field
                ' reads as the epoch.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Rounds to the nearest 5-second step. Dates more than 2 seconds before the epoch
                ' throw OverflowException.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdr.FDA_UpdateDate, 4)
            End Set
        End Property

        <Category("Firmware")> _
        Property UpdateID() As Integer
            Get
                ' Bytes 4 to 7. A field of four &HFF bytes reads as -1.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UpdateID)
            End Get
            Set(ByVal Value As Integer)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_UpdateID, 4)
            End Set
        End Property

        <Category("Original")> _
        Property OriginalPressureAdjustDate() As DateTime
            Get
                ' Bytes 8 to 11.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalPressDate)

                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' Same decoding as UpdateDate.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Same rounding and overflow rules as UpdateDate.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdr.FDA_OriginalPressDate, 4)
            End Set
        End Property

        <Category("Original")> _
        Property OriginalPressureAdjustID() As Integer
            Get
                ' Bytes 12 to 15.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalPressID)
            End Get
            Set(ByVal Value As Integer)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_OriginalPressID, 4)
            End Set
        End Property

        <Category("User")> _
        Property PressureAdjustDate() As DateTime
            Get
                ' Bytes 16 to 19.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserPressDate)

                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' Same decoding as UpdateDate.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Same rounding and overflow rules as UpdateDate.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdr.FDA_UserPressDate, 4)
            End Set
        End Property

        <Category("User")> _
        Property PressureAdjustID() As Integer
            Get
                ' Bytes 20 to 23.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserPressID)
            End Get
            Set(ByVal Value As Integer)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_UserPressID, 4)
            End Set
        End Property


        <Category("Original")> _
        Property OriginalPT100AdjustDate() As DateTime
            Get
                ' Bytes 24 to 27.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalPT100Date)

                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' Same decoding as UpdateDate.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Same rounding and overflow rules as UpdateDate.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdr.FDA_OriginalPT100Date, 4)
            End Set
        End Property

        <Category("Original")> _
        Property OriginalPT100AdjustID() As Integer
            Get
                ' Bytes 28 to 31.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalPT100ID)
            End Get
            Set(ByVal Value As Integer)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_OriginalPT100ID, 4)
            End Set
        End Property

        <Category("User")> _
        Property PT100AdjustDate() As DateTime
            Get
                ' Bytes 32 to 35.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserPT100Date)

                If i = UInt32.MaxValue Then
                    i = 0
                End If

                ' Same decoding as UpdateDate.
                Return New Date(630822816000000000L).AddSeconds(CLng(i) * 5L)
            End Get
            Set(ByVal Value As DateTime)

                ' Same rounding and overflow rules as UpdateDate.
                Array.Copy(BitConverter.GetBytes(Convert.ToUInt32(DateDiff(DateInterval.Second, New Date(630822816000000000L), Value) / 5.0)), 0, Data, eAdr.FDA_UserPT100Date, 4)
            End Set
        End Property

        <Category("User")> _
        Property PT100AdjustID() As Integer
            Get
                ' Bytes 36 to 39, the last mapped field of this block.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserPT100ID)
            End Get
            Set(ByVal Value As Integer)

                Array.Copy(BitConverter.GetBytes(Value), 0, Data, eAdr.FDA_UserPT100ID, 4)
            End Set
        End Property
#End Region

#Region "Address-Struct"
        ''' <summary>
        ''' Each date is followed by its 4-byte ID, and the pairs sit 8 bytes apart. Only bytes 0 to
        ''' 39 are mapped; the other bytes of the 256 pass through GetData unchanged.
        ''' </summary>
        Private Enum eAdr
            FDA_UpdateDate = 0
            FDA_UpdateID = 4

            FDA_OriginalPressDate = 8
            FDA_OriginalPressID = 12
            FDA_UserPressDate = 16
            FDA_UserPressID = 20

            FDA_OriginalPT100Date = 24
            FDA_OriginalPT100ID = 28
            FDA_UserPT100Date = 32
            FDA_UserPT100ID = 36
        End Enum
#End Region

#Region "Command_Properties"
        Public ReadOnly Property [ReadCommand]() As String
            Get
                ' Gives "ERD 0;00512;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property [WriteCommand]() As String() Implements IWriteProperty.WriteCommand

            Get
                ' 256 / 32 gives exactly 8 chunks.
                Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
                ' Eight "EWR" entries with no closing entry, matching GetData.
                Dim Cmd(Anzahl - 1) As [String]

                For i As Integer = 0 To Anzahl - 1
                    Cmd(i) = "EWR"
                Next

                Return Cmd
            End Get

        End Property

        ''' <summary>
        ''' Builds eight 32-byte chunk texts in the same format as the other blocks. Bytes 40 to 255
        ''' go out exactly as SetData loaded them.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
            Dim Cmd(Anzahl - 1) As String

            For i As Integer = 0 To Anzahl - 1

                ' Chunk addresses run from 00512 to 00736.
                Dim Temp As [String] = [String].Format("0;{0:00000};", Address + (i * 32))

                For z As Integer = 0 To 31

                    Dim ZahlZ As Integer = (i * 32) + z

                    ' Never true for 256 bytes.
                    If ZahlZ >= Data.Length Then Exit For

                    Temp += [String].Format("{0:000};", Data(ZahlZ))

                Next

                Cmd(i) = Temp

            Next

            ' Eight strings, index for index with WriteCommand.
            Return Cmd

        End Function

        ''' <summary>
        ''' Same parsing rules as DeviceProperties.SetData.
        ''' </summary>
        Public Sub SetData(ByRef [DataString] As String) Implements IReadProperty.SetData

            Try

                Dim Daten() As String = [DataString].Split(";"c)

                For i As Integer = 0 To Daten.Length - 2

                    ' Bytes are stored from index 0 up, in reply order, so the n-th value in the
                    ' reply lands at device address 512 + n.
                    Data(i) = Byte.Parse(Daten(i))

                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

#End Region

#Region "New"
        ''' <summary>
        ''' Every byte starts at 0. An all-zero date field reads as the epoch itself, and the IDs
        ''' read as 0.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' ExpandableObjectConverter lets a property grid expand an instance, shown as a property of
    ''' another object, into its own members.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty

#Region "Member"

        ''' <summary>
        ''' Address 0, so the read command and the chunk addresses start at 00000.
        ''' </summary>
        Private Const Address As Integer = &H0
        ''' <summary>
        ''' Declares 256 bytes.
        ''' </summary>
        Private Data(&HFF) As Byte
        ''' <summary>
        ''' Kept outside Data, so GetData never sends it and SetData never changes it.
        ''' </summary>
        Private m_FileVersion As String

#End Region

#Region "eums/const"
        ''' <summary>
        ''' Three modes, numbered 0 to 2 in declaration order.
        ''' </summary>
        Public Enum eWriteMode
            WRITE_FILE_RELEVANT
            WRITE_ALL
            WRITE_SERIALNUMBER
        End Enum

        ''' <summary>
        ''' Byte offsets into the 256-byte block. The name takes 12 bytes, the serial number 10 and
        ''' the MAC 6.
        ''' </summary>
        Public Enum eAdr
            ''' <summary>
            ''' The flag bytes at 0 and 1 hold the enable bits read and set by the MFG-Bits
            ''' properties.
            ''' </summary>
            MFG_Bits1 = 0
            MFG_Bits2 = 1

            ''' <summary>
            ''' MFG_ID and MFG_Device each have a 2-byte slot, but IDChar and DeviceType use only
            ''' the first byte of it.
            ''' </summary>
            MFG_ID = 2
            MFG_Device = 4

            MFG_Name = 6 'string 12

            ''' <summary>
            ''' PressSensorTyp and HWVersion also use one byte each of their 2-byte slots, at 18 and
            ''' 20.
            ''' </summary>
            MFG_PressSensorTyp = 18
            MFG_HWVersion = 20

            ''' <summary>
            ''' ProdDate covers 22 to 25 and ProdID uses byte 26. The serial number covers 28 to 37
            ''' and the DAC count 38 and 39.
            ''' </summary>
            MFG_ProdDate = 22
            MFG_ProdID = 26
            MFG_SerialNr = 28 'string 10
            MFG_DAC_Nr = 38

            MFG_MAC = 40 ' 6 Byte

            MFG_Reserve1 = 46
        End Enum
#End Region

#Region "property"
        <Category("Write-Settings"), XmlIgnore()> _
        Public ReadOnly Property WriteMode() As eWriteMode
            Get
                ' Always WRITE_ALL, and there is no setter.
                Return eWriteMode.WRITE_ALL
            End Get
        End Property

        '1.Abschnitt
        <Category("MFG-Bits")> _
        Public Property DiffPressureEnable() As Boolean
            Get
                ' Bits1 holds the four sensor enables at 1, 2, 4 and 8. Bits2 holds Ethernet,
                ' Bluetooth and flow at 1, 2 and 4. Each setter keeps the other bits of its byte.
                Return CBool(Data(eAdr.MFG_Bits1) And 1)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Example: &H0E becomes &H0F when enabled, and the three other sensor enables
                    ' stay set.
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 1
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And Not 1
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property Pt100Enable() As Boolean
            Get
                ' Bit 1, value 2, of byte 0.
                Return CBool(Data(eAdr.MFG_Bits1) And 2)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 2
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And Not 2
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property HC2Enable() As Boolean
            Get
                ' Bit 2, value 4.
                Return CBool(Data(eAdr.MFG_Bits1) And 4)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 4
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And Not 4
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property HF5Enable() As Boolean
            Get
                ' Bit 3, value 8.
                Return CBool(Data(eAdr.MFG_Bits1) And 8)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or 8
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And Not 8
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property EthernetEnable() As Boolean
            Get
                ' Bit 0 of byte 1, a different byte from the four sensor enables.
                Return CBool(Data(eAdr.MFG_Bits2) And 1)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) Or 1
                Else
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) And Not 1
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property BluetoothEnable() As Boolean
            Get
                ' Bit 1, value 2, of byte 1.
                Return CBool(Data(eAdr.MFG_Bits2) And 2)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) Or 2
                Else
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) And Not 2
                End If
            End Set
        End Property

        <Category("MFG-Bits")> _
        Public Property FlowEnable() As Boolean
            Get
                ' Bit 2, value 4, of byte 1.
                Return CBool(Data(eAdr.MFG_Bits2) And 4)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) Or 4
                Else
                    Data(eAdr.MFG_Bits2) = Data(eAdr.MFG_Bits2) And Not 4
                End If
            End Set
        End Property

        <Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' Chr and Asc use the system ANSI code page for values above 127.
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal Value As Char)
                ' Asc returns an Integer code in the ANSI code page, which is narrowed implicitly
                ' to the byte at 2.
                Data(eAdr.MFG_ID) = Asc(Value)
            End Set
        End Property

        <Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                ' Byte 4, any value from 0 to 255.
                Return Data(eAdr.MFG_Device)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_Device) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' ASCII decoding turns bytes above 127 into "?". Trim removes spaces but not NUL
                ' bytes, unlike the descriptions in DeviceProperties.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal Value As String)
                ' Padded with spaces and cut at 12 characters. Characters outside ASCII are
                ' written as "?".
                Value = Value.PadRight(12)
                ' Exactly 12 characters are encoded, one byte each in ASCII, so bytes 6 to 17 are
                ' filled and byte 18 is untouched.
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 12, Data, eAdr.MFG_Name)
            End Set
        End Property

        <Category("MFG")> _
        Public Property PressSensorTyp() As Byte
            Get
                ' Byte 18.
                Return Data(eAdr.MFG_PressSensorTyp)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_PressSensorTyp) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                ' Byte 20.
                Return Data(eAdr.MFG_HWVersion)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_HWVersion) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdDate() As DateTime
            Get
                Dim B As DateTime

                ' Bytes 22 to 25, read as unsigned.
                Dim i As UInt32 = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)

                ' This epoch is 2557 days later than the one used for the FDA dates, so the same
                ' raw value means a different date here. There is no all-ones check, so an
                ' all-ones field reads as about 680 years after this epoch.
                B = New Date(633032064000000000L).AddSeconds(CLng(i) * 5)
                Return B
            End Get
            Set(ByVal Value As DateTime)
                ' Integer division truncates instead of rounding, so 3607 seconds stores 721.
                ' CUInt throws OverflowException when the quotient is negative, which happens for
                ' dates 5 or more seconds before the epoch. In that case no byte is changed.
                Dim dt As Byte() = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, New Date(633032064000000000L), Value) \ 5))
                ' The four bytes are copied one by one in BitConverter order, which has the same
                ' effect as a 4-byte Array.Copy.
                Data(eAdr.MFG_ProdDate) = dt(0)
                Data(eAdr.MFG_ProdDate + 1) = dt(1)
                Data(eAdr.MFG_ProdDate + 2) = dt(2)
                Data(eAdr.MFG_ProdDate + 3) = dt(3)
            End Set
        End Property

        <Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                ' Byte 26 only, so ProdID runs from 0 to 255.
                Return Data(eAdr.MFG_ProdID)
            End Get
            Set(ByVal Value As Byte)
                Data(eAdr.MFG_ProdID) = Value
            End Set
        End Property

        <Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' The number after the dash is the seconds since the ProdDate epoch, always a
                ' multiple of 5, padded with zeros to 10 digits. Example: ProdID 3 and a raw date
                ' of 1000 give "3-0000005000".
                Return ProdID & "-" & Format(DateDiff(DateInterval.Second, New Date(633032064000000000L), ProdDate), "0000000000")
            End Get
        End Property

        <Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' Same decoding as DeviceName over 10 bytes. The leading zeros added by the setter
                ' are kept.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.MFG_SerialNr, 10).Trim
            End Get
            Set(ByVal Value As String)
                ' The value is padded on the left with zeros to 10 characters, so "123" is stored
                ' as "0000000123". Longer text is cut after 10 characters. A Nothing value throws
                ' NullReferenceException.
                Value = Value.PadLeft(10, "0"c)
                ' Ten ASCII bytes, covering 28 to 37.
                Call New System.Text.ASCIIEncoding().GetBytes(Value, 0, 10, Data, eAdr.MFG_SerialNr)

            End Set
        End Property

        <Category("MFG")> _
        Public Property DACCount() As UShort
            Get
                ' Bytes 38 and 39, read as an unsigned 16-bit value in host byte order.
                Return BitConverter.ToUInt16(Data, eAdr.MFG_DAC_Nr)
            End Get
            Set(ByVal Value As UShort)
                Dim w As Byte() = System.BitConverter.GetBytes(Value)
                ' Writes two bytes, at 38 and 39.
                Array.Copy(w, 0, Data, eAdr.MFG_DAC_Nr, w.Length)
            End Set
        End Property

        <Browsable(False)> _
        <XmlElement("MAC")> _
        Public Property MACStr As String
            Get
                ' PhysicalAddress.ToString gives 12 hex digits with no separators, for example
                ' "001122334455" for bytes 00 11 22 33 44 55. XML stores this form under the
                ' element name MAC.
                Return MAC.ToString
            End Get
            Set(value As String)
                ' PhysicalAddress.Parse throws FormatException on text it cannot read.
                MAC = System.Net.NetworkInformation.PhysicalAddress.Parse(value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore leaves persistence to MACStr, which stores the text form.
        ''' </summary>
        <Category("MFG"), XmlIgnore()> _
        Public Property MAC As System.Net.NetworkInformation.PhysicalAddress
            Get
                ' Six bytes, the width of MFG_MAC.
                Dim w As Byte() = New Byte(5) {}

                ' Copies bytes 40 to 45.
                Array.Copy(Data, eAdr.MFG_MAC, w, 0, w.Length)

                ' A zeroed field gives an address whose MACStr text is 000000000000.
                Return New System.Net.NetworkInformation.PhysicalAddress(w)
            End Get
            Set(ByVal Value As System.Net.NetworkInformation.PhysicalAddress)

                ' A Nothing value throws NullReferenceException here.
                Dim w As Byte() = Value.GetAddressBytes

                ' A six-byte address fills 40 to 45 exactly.
                Array.Copy(w, 0, Data, eAdr.MFG_MAC, w.Length)

            End Set
        End Property

        <Category("Version")> _
        Public Property FileVersion() As String
            Get
                ' Returns whatever was last set, which is Nothing on a new instance.
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

#End Region

#Region "Command_Properties"
        Public ReadOnly Property [ReadCommand]() As String
            Get
                ' Gives "ERD 0;00000;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property [WriteCommand]() As String() Implements IWriteProperty.WriteCommand

            Get
                ' 256 / 32 gives exactly 8 chunks.
                Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
                ' Eight "EWR" entries with no closing entry, matching GetData.
                Dim Cmd(Anzahl - 1) As [String]

                For i As Integer = 0 To Anzahl - 1
                    Cmd(i) = "EWR"
                Next

                Return Cmd
            End Get

        End Property

        ''' <summary>
        ''' Same parsing rules as DeviceProperties.SetData.
        ''' </summary>
        Public Sub SetData(ByRef [DataString] As String) Implements IReadProperty.SetData

            Try

                Dim Daten() As String = [DataString].Split(";"c)

                For i As Integer = 0 To Daten.Length - 2

                    ' Values are stored from index 0 up, so the reply for this block fills bytes 0
                    ' to 255 in order.
                    Data(i) = Byte.Parse(Daten(i))

                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try

        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData

            ' Eight chunks for the 256-byte block.
            Dim Anzahl As Integer = CType(Math.Ceiling(Data.Length / 32.0), Integer)
            Dim Cmd(Anzahl - 1) As String

            For i As Integer = 0 To Anzahl - 1

                ' Chunk addresses run from 00000 to 00224.
                Dim Temp As [String] = [String].Format("0;{0:00000};", Address + (i * 32))

                For z As Integer = 0 To 31

                    Dim ZahlZ As Integer = (i * 32) + z

                    ' Never true for 256 bytes, because every chunk is full.
                    If ZahlZ >= Data.Length Then Exit For

                    Temp += [String].Format("{0:000};", Data(ZahlZ))

                Next

                Cmd(i) = Temp

            Next

            ' Eight strings, matching WriteCommand index for index.
            Return Cmd

        End Function

#End Region

#Region "New"
        Public Sub New()
            ' Eight characters, so the stored field becomes "00????????".
            SerialNumber = "????????"
            ' Twelve spaces fill the name field, so DeviceName reads back as an empty string
            ' instead of 12 NUL characters.
            DeviceName = Space(12)
        End Sub

#End Region

    End Class

End Class
