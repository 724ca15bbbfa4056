' Holds the connection settings for one measuring device. The serial and probe numbers are fixed
' at construction. The communication type, port type, interface address, baud rate, RS-485 address
' and slave flag are set afterwards through plain properties. The class does no validation or I/O;
' it only carries these values for other code.
Imports IxlaVia.Communication
''' <summary>
''' Alle Information um eine Verbindung zu einem Messgerät aufzubauen.
''' </summary>
Public Class AdjustDeviceInfo
    ''' <summary>
    ''' Serial and probe number are assigned only in the constructor and exposed read-only, so they
    ''' cannot change after creation.
    ''' </summary>
    Private m_SerialNumber As String
    Private m_ProbeNumber As Integer

    Private m_Type As CommType
    Private m_InterfaceName As ePortType
    Private m_InterfaceAddress As String
    ''' <summary>
    ''' The baud rate is kept as text rather than a number, so no range is checked here.
    ''' </summary>
    Private m_Baudrate As String
    Private m_RS485Adr As Integer
    Private m_RS485Slave As Boolean

    Public ReadOnly Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
    End Property

    Public ReadOnly Property ProbeNumber() As Integer
        Get
            Return m_ProbeNumber
        End Get
    End Property

    ''' <summary>
    ''' Device and connection kinds. Until Type is set, it holds the first member, HC2_Direct,
    ''' because an enum field starts at zero.
    ''' </summary>
    Public Enum CommType
        HC2_Direct
        HC2_HCC
        HC2_HygroLog
        HC1_HygroLog
        HC1_Digi
        HC1_Hygrostat
        HC1_Flex
        NoAdjust
    End Enum
    Public Property Type() As CommType
        Get
            Return m_Type
        End Get
        Set(ByVal value As CommType)
            m_Type = value
        End Set
    End Property

    Public Property InterfaceName() As ePortType
        Get
            Return m_InterfaceName
        End Get
        Set(ByVal value As ePortType)
            m_InterfaceName = value
        End Set
    End Property

    Public Property InterfaceAddress() As String
        Get
            Return m_InterfaceAddress
        End Get
        Set(ByVal value As String)
            m_InterfaceAddress = value
        End Set
    End Property

    Public Property Baudrate() As String
        Get
            Return m_Baudrate
        End Get
        Set(ByVal value As String)
            m_Baudrate = value
        End Set
    End Property

    Public Property RS485Adr() As Integer
        Get
            Return m_RS485Adr
        End Get
        Set(ByVal value As Integer)
            m_RS485Adr = value
        End Set
    End Property

    Public Property RS485Slave() As Boolean
        Get
            Return m_RS485Slave
        End Get
        Set(ByVal value As Boolean)
            m_RS485Slave = value
        End Set
    End Property

    Public Sub New(ByVal serialNumber As String, ByVal probeNumber As Integer)
        m_SerialNumber = serialNumber
        m_ProbeNumber = probeNumber
    End Sub

End Class
