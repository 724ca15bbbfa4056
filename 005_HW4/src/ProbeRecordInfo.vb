' ProbeRecordInfo holds one probe's recording settings, identified by the device index and probe
' number given to its constructor. Plain properties store the raw values. Read-only properties
' turn some of them into display values: an activation image, interval text, and save-mode text
' taken from the language file through Var.INI. The two images are shared by every instance.
Imports System.ComponentModel
<DesignTimeVisible(False)> Public Class ProbeRecordInfo
    Private m_Selected As Boolean
    Public Property Selected() As Boolean
        Get
            Selected = m_Selected
        End Get
        Set(ByVal Value As Boolean)
            m_Selected = Value
        End Set
    End Property

    Private m_Activated As Boolean
    Public Property Activated() As Boolean
        Get
            Activated = m_Activated
        End Get
        Set(ByVal Value As Boolean)
            m_Activated = Value
        End Set
    End Property

    ''' <summary>
    ''' These are cached once per type, not per instance, so every record shows the same two Bitmap
    ''' objects.
    ''' </summary>
    Private Shared s_OKImage As Image
    Private Shared s_StopImage As Image
    Public ReadOnly Property ActivatedImage() As Image
        Get
            ' The first read of each state builds a Bitmap from an embedded resource scoped to
            ' this type's namespace; later reads return that same Bitmap.
            If (m_Activated) Then
                If s_OKImage Is Nothing Then s_OKImage = New Bitmap(Me.GetType, "OK.bmp")
                ActivatedImage = s_OKImage
            Else
                If s_StopImage Is Nothing Then s_StopImage = New Bitmap(Me.GetType, "Stop.bmp")
                ActivatedImage = s_StopImage
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only the time of day matters for display. A new instance holds Date's default value, not the
    ''' sentinel date, so IntervalText shows "00:00:00" until Interval is set.
    ''' </summary>
    Private m_Interval As Date
    Public Property Interval() As Date
        Get
            Interval = m_Interval
        End Get
        Set(ByVal Value As Date)
            m_Interval = Value
        End Set
    End Property

    Public ReadOnly Property IntervalText() As String
        Get
            ' The comparison covers date and time. Only exactly midnight on 1/1/2010 gives empty
            ' text. A value of 1/1/2010 01:30 still formats as "01:30:00".
            If (m_Interval = #1/1/2010#) Then
                IntervalText = ""
            Else
                IntervalText = Format(m_Interval, "HH:mm:ss")
            End If
        End Get
    End Property

    Private m_DeviceDescription As String
    Public Property DeviceDescription() As String
        Get
            DeviceDescription = m_DeviceDescription
        End Get
        Set(ByVal Value As String)
            m_DeviceDescription = Value
        End Set
    End Property

    Private m_Description As String
    Public Property Description() As String
        Get
            Description = m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
        End Set
    End Property

    Private m_Serial As String
    Public Property Serial() As String
        Get
            Serial = m_Serial
        End Get
        Set(ByVal Value As String)
            m_Serial = Value
        End Set
    End Property

    Private m_SaveMode As ProbeRecordSetting.FileMode
    Public Property SaveMode() As ProbeRecordSetting.FileMode
        Get
            SaveMode = m_SaveMode
        End Get
        Set(ByVal Value As ProbeRecordSetting.FileMode)
            m_SaveMode = Value
        End Set
    End Property

    Private m_SaveModeText As String
    Public ReadOnly Property SaveModeText() As String
        Get
            ' Each save mode maps to a fixed language-file key number. For example, EveryWeek
            ' gives 112, which Format pads to the key "000112" in the [uctrlLogConfig] section.
            ' Any other mode leaves iIndex at 0.
            Dim iIndex As Integer
            If m_SaveMode = ProbeRecordSetting.FileMode.Endless Then
                iIndex = 110
            End If
            If m_SaveMode = ProbeRecordSetting.FileMode.EveryDay Then
                iIndex = 111
            End If
            If m_SaveMode = ProbeRecordSetting.FileMode.EveryWeek Then
                iIndex = 112
            End If
            If m_SaveMode = ProbeRecordSetting.FileMode.EveryMonth Then
                iIndex = 113
            End If
            If m_SaveMode = ProbeRecordSetting.FileMode.EveryYear Then
                iIndex = 114
            End If
            ' When no mode matched, the assignment is skipped and the property returns Nothing
            ' rather than an empty string.
            If iIndex > 0 Then
                SaveModeText = Var.INI.ReadLanguageFile("[uctrlLogConfig]", Format(iIndex, "000000"))
            End If
        End Get
    End Property

    Private m_FileName As String
    Public Property FileName() As String
        Get
            FileName = m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property

    Private m_Path As String
    Public Property Path() As String
        Get
            Path = m_Path
        End Get
        Set(ByVal Value As String)
            m_Path = Value
        End Set
    End Property

    Private m_ProbeNumber As Integer
    Public Property ProbeNumber() As Integer
        Get
            ProbeNumber = m_ProbeNumber
        End Get
        Set(ByVal Value As Integer)
            m_ProbeNumber = Value
        End Set
    End Property

    Private m_DeviceIndex As Integer
    Public Property DeviceIndex() As Integer
        Get
            DeviceIndex = m_DeviceIndex
        End Get
        Set(ByVal Value As Integer)
            m_DeviceIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the identifying pair is set here. The flags start False, the strings Nothing, Interval
    ''' at Date's default value, and SaveMode at its enum's zero value.
    ''' </summary>
    Public Sub New(ByVal device As Integer, ByVal probe As Integer)
        m_DeviceIndex = device
        m_ProbeNumber = probe
    End Sub
End Class
