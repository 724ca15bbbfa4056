' Collects everything known about one probe taking part in an adjustment. This covers display
' strings for humidity, temperature, version and description, the selection and write-protect
' flags, the device connection record, the stored adjustment history and the points acquired in
' the current run. The constructor builds only the connection record from the serial and probe
' number; every other member starts empty and is filled through its property. The protocol
' generator reads Serialnumber, Description, Temp, FDAInfo, HumiPoints, TempPoints and
' TempAcquired, so those must be populated before a report is created.
Imports IxlaVia.HygroClip
Imports IxlaVia.Communication
''' <summary>
''' Alle Informationen zu einem Messgerät.
''' </summary>
Public Class AdjustProbeInfo
    Private m_Selected As Boolean
    Private m_WriteProtect As Boolean
    Private m_Description As String
    Private m_Version As String
    ''' <summary>
    ''' This serial is separate from the one in Device; the constructor fills only Device, so
    ''' Serialnumber stays Nothing until it is set.
    ''' </summary>
    Private m_SerialNumber As String
    Private m_Humi As String
    ''' <summary>
    ''' The protocol checks this text for the letter F to decide whether temperatures are printed in
    ''' Fahrenheit.
    ''' </summary>
    Private m_Temp As String
    Private m_Info As String

    ''' <summary>
    ''' Created in the constructor, so it is not Nothing after construction unless replaced through
    ''' the property.
    ''' </summary>
    Private m_Device As AdjustDeviceInfo
    ''' <summary>
    ''' Left as Nothing until assigned; the report code reads its counts, dates and point arrays
    ''' without a null check.
    ''' </summary>
    Private m_FDAInfo As DeviceFDAInfo

    Private m_TempPoints As DeviceTempAquire
    Private m_HumiPoints As AquiredPoints

    ''' <summary>
    ''' Both counters start at -1 before any acquisition. The temperature report treats exactly 1 as
    ''' a single-point adjustment and any other value, including -1, as two-point.
    ''' </summary>
    Private m_HumiAcquired As Integer = -1
    Private m_TempAcquired As Integer = -1

    Private _IsHeating As Boolean
    Private _AwUnit As Boolean

    Public Property AwUnit() As Boolean
        Get
            Return _AwUnit
        End Get
        Set(ByVal value As Boolean)
            _AwUnit = value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return m_Selected
        End Get
        Set(ByVal value As Boolean)
            m_Selected = value
        End Set
    End Property

    Public Property WriteProtect() As Boolean
        Get
            Return m_WriteProtect
        End Get
        Set(ByVal value As Boolean)
            m_WriteProtect = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return m_Version
        End Get
        Set(ByVal value As String)
            m_Version = value
        End Set
    End Property

    Public Property Serialnumber() As String
        Get
            Return m_SerialNumber
        End Get
        Set(ByVal value As String)
            m_SerialNumber = value
        End Set
    End Property

    Public Property Humi() As String
        Get
            Return m_Humi
        End Get
        Set(ByVal value As String)
            m_Humi = value
        End Set
    End Property

    Public Property Temp() As String
        Get
            Return m_Temp
        End Get
        Set(ByVal value As String)
            m_Temp = value
        End Set
    End Property

    Public Property Info() As String
        Get
            Return m_Info
        End Get
        Set(ByVal value As String)
            m_Info = value
        End Set
    End Property

    Public Property Device() As AdjustDeviceInfo
        Get
            Return m_Device
        End Get
        Set(ByVal value As AdjustDeviceInfo)
            m_Device = value
        End Set
    End Property

    Public Property FDAInfo() As DeviceFDAInfo
        Get
            Return m_FDAInfo
        End Get
        Set(ByVal value As DeviceFDAInfo)
            m_FDAInfo = value
        End Set
    End Property

    Public Property TempPoints() As DeviceTempAquire
        Get
            Return m_TempPoints
        End Get
        Set(ByVal value As DeviceTempAquire)
            m_TempPoints = value
        End Set
    End Property

    Public Property HumiPoints() As AquiredPoints
        Get
            Return m_HumiPoints
        End Get
        Set(ByVal value As AquiredPoints)
            m_HumiPoints = value
        End Set
    End Property

    Public Property HumiAcquired() As Integer
        Get
            Return m_HumiAcquired
        End Get
        Set(ByVal value As Integer)
            m_HumiAcquired = value
        End Set
    End Property

    Public Property TempAcquired() As Integer
        Get
            Return m_TempAcquired
        End Get
        Set(ByVal value As Integer)
            m_TempAcquired = value
        End Set
    End Property

    Public Property IsHeating() As Boolean
        Get
            Return _IsHeating
        End Get
        Set(ByVal value As Boolean)
            _IsHeating = value
        End Set
    End Property

    ''' <summary>
    ''' Erzeug eine Instanz
    ''' </summary>
    ''' <param name="serialNumber">Seriennummer</param>
    ''' <param name="probeNumber">Sensornummer, nicht verwendet für HC2, wird immer als 0 interpretiert</param>
    Public Sub New(ByVal serialNumber As String, ByVal probeNumber As Integer)
        ' Only the connection record receives the constructor arguments; no other field of this
        ' object is set here.
        m_Device = New AdjustDeviceInfo(serialNumber, probeNumber)
    End Sub

End Class
