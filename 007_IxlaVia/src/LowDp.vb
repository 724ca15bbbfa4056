Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Low dew point probe of the HygroClip family (ID "f"). It speaks the HygroClip commands and
''' memory blocks; the nested classes are the HygroClip ones under the names and value lists
''' that the LowDp screens use.
''' </summary>
Public Class LowDp
    Inherits HygroClip

    Public Sub New(ByVal DeviceID As Char)
        MyBase.New()
        Me.DeviceID = DeviceID
        MyBase.Properties = New DeviceProperties()
        MyBase.MFG = New DeviceMFG()
        MyBase.StatusInfo = New DeviceStatusInfo()
        MyBase.FDAInfo = New DeviceFDAInfo()
        MyBase.Test = New DeviceTest()
    End Sub

#Region "Properties"
    <Browsable(False), XmlIgnore()>
    Public Shadows Property Properties() As DeviceProperties
        Get
            Return CType(MyBase.Properties, DeviceProperties)
        End Get
        Set(ByVal value As DeviceProperties)
            MyBase.Properties = value
        End Set
    End Property

    <Browsable(False), XmlIgnore()>
    Public Shadows Property MFG() As DeviceMFG
        Get
            Return CType(MyBase.MFG, DeviceMFG)
        End Get
        Set(ByVal value As DeviceMFG)
            MyBase.MFG = value
        End Set
    End Property

    <Browsable(False), XmlIgnore()>
    Public Shadows Property StatusInfo() As DeviceStatusInfo
        Get
            Return CType(MyBase.StatusInfo, DeviceStatusInfo)
        End Get
        Set(ByVal value As DeviceStatusInfo)
            MyBase.StatusInfo = value
        End Set
    End Property

    <Browsable(False), XmlIgnore()>
    Public Shadows Property Test() As DeviceTest
        Get
            Return CType(MyBase.Test, DeviceTest)
        End Get
        Set(ByVal value As DeviceTest)
            MyBase.Test = value
        End Set
    End Property

    ''' <summary>Adjustment and write dates (the HygroClip FDA block).</summary>
    <Browsable(False), XmlIgnore()>
    Public Property FDA() As DeviceFDAInfo
        Get
            Return CType(MyBase.FDAInfo, DeviceFDAInfo)
        End Get
        Set(ByVal value As DeviceFDAInfo)
            MyBase.FDAInfo = value
        End Set
    End Property
#End Region

#Region "Classes"
    ''' <summary>Settings block; temperature unit and calculation with the LowDp value names.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter)), Description("Properties")>
    <XmlRoot("DeviceProperties"), XmlType("LowDpDeviceProperties")>
    Public Shadows Class DeviceProperties
        Inherits HygroClip.DeviceProperties

        ''' <summary>Drift (zero point) compensation flag, the next free bit of CFG_Bits1.</summary>
        Private Const BIT_ZEROCOMP As Byte = &H40

        Public Shadows Enum eTempUnit
            Grad = HygroClip.DeviceProperties.eTempUnit.Celsius
            Fahrenheit = HygroClip.DeviceProperties.eTempUnit.Farenheit
        End Enum

        ''' <summary>DIFF is the frost point mode under the name the adjust screen tests.</summary>
        Public Shadows Enum eCalculation
            Taupunkt = HygroClip.DeviceProperties.eCalculation.CALC_DEWPOINT_DP
            Frostpunkt = HygroClip.DeviceProperties.eCalculation.CALC_FROSTPOINT_FP
            DIFF = Frostpunkt
        End Enum

        <Category("Language"), XmlIgnore()> Public Shadows Property UnitTemp() As eTempUnit
            Get
                Return CType(MyBase.UnitTemp, eTempUnit)
            End Get
            Set(ByVal value As eTempUnit)
                MyBase.UnitTemp = CType(value, HygroClip.DeviceProperties.eTempUnit)
            End Set
        End Property

        <Category("Device"), XmlIgnore()> Public Shadows Property Calculation() As eCalculation
            Get
                Return CType(MyBase.Calculation, eCalculation)
            End Get
            Set(ByVal value As eCalculation)
                MyBase.Calculation = CType(value, HygroClip.DeviceProperties.eCalculation)
            End Set
        End Property

        <Category("Device")> Public Property ZeroCompEnable() As Boolean
            Get
                Return (Data(eAdr.CFG_Bits1) And BIT_ZEROCOMP) > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or BIT_ZEROCOMP)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not BIT_ZEROCOMP)
                End If
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter)), Description("MFG")>
    Public Shadows Class DeviceMFG
        Inherits HygroClip.DeviceMFG

        ''' <summary>The HygroClip write modes; ChangeSerialNumber writes the serial number.</summary>
        Public Shadows Enum eWriteMode
            WRITE_FILE_RELEVANT = HygroClip.DeviceMFG.eWriteMode.WRITE_FILE_RELEVANT
            WRITE_ALL = HygroClip.DeviceMFG.eWriteMode.WRITE_ALL
            ChangeSerialNumber = HygroClip.DeviceMFG.eWriteMode.WRITE_SERIALNUMBER
        End Enum
    End Class

    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), Description("Status Info")>
    Public Shadows Class DeviceStatusInfo
        Inherits HygroClip.DeviceStatusInfo
    End Class

    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), Description("FDA")>
    Public Shadows Class DeviceFDAInfo
        Inherits HygroClip.DeviceFDAInfo
    End Class

    <Description("Test")>
    Public Shadows Class DeviceTest
        Inherits HygroClip.DeviceTest

        ''' <summary>
        ''' PTUpdate is test 5 (InitProperties), which DeviceTempCoefficients also sends after
        ''' writing, so that the probe takes over the new coefficients.
        ''' </summary>
        Public Shadows Enum eTest
            PTUpdate = HygroClip.DeviceTest.eTest.InitProperties
        End Enum
    End Class

    ''' <summary>PT1000 coefficients A, B, C (the HygroClip temperature coefficients).</summary>
    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), Description("TempCoeff")>
    Public Class PT1000Quoeff
        Inherits HygroClip.DeviceTempCoefficients

        Public Property A() As Single
            Get
                Return CoefficientA
            End Get
            Set(ByVal value As Single)
                CoefficientA = value
            End Set
        End Property

        Public Property B() As Single
            Get
                Return CoefficientB
            End Get
            Set(ByVal value As Single)
                CoefficientB = value
            End Set
        End Property

        Public Property C() As Single
            Get
                Return CoefficientC
            End Get
            Set(ByVal value As Single)
                CoefficientC = value
            End Set
        End Property
    End Class

    ''' <summary>Humidity adjust curve of the sensor data block.</summary>
    <Description("SensorData")>
    Public Class HumiAdjustData
        Inherits HygroClip.DeviceSensorData
    End Class

    ''' <summary>Sensor data block, read for its count of acquired points.</summary>
    <Description("SensorData")>
    Public Class InternalSensorData
        Inherits HygroClip.DeviceSensorData

        <XmlIgnore()> Public Property AcquiredCount() As Byte
            Get
                Return AquireCount
            End Get
            Set(ByVal value As Byte)
                AquireCount = value
            End Set
        End Property
    End Class

    ''' <summary>Acquired humidity points (raw, nominal and temperature values) of the sensor data block.</summary>
    <Description("SensorData")>
    Public Class HumiAcquiredData
        Inherits HygroClip.DeviceSensorData

        <XmlIgnore()> Public Property AcquiredCount() As Byte
            Get
                Return AquireCount
            End Get
            Set(ByVal value As Byte)
                AquireCount = value
            End Set
        End Property

        ''' <summary>
        ''' Removes point Index: the later points move down by one in all three tables and the
        ''' count drops by one.
        ''' </summary>
        Public Sub DeletePoint(ByVal Index As Integer)
            Dim Raw() As Int16 = RawValues
            Dim Nominal() As UInt16 = NominalValues
            Dim Temp() As Int16 = TemperatureValues
            For i As Integer = Index To AquireCount - 2
                Raw(i) = Raw(i + 1)
                Nominal(i) = Nominal(i + 1)
                Temp(i) = Temp(i + 1)
            Next
            RawValues = Raw
            NominalValues = Nominal
            TemperatureValues = Temp
            AquireCount = CByte(AquireCount - 1)
        End Sub
    End Class
#End Region

End Class
