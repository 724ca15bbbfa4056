' Describes what should be downloaded automatically and how, as a settings object with a list of
' file records. AutoDownloadSetting holds the switches, naming mode, timestamp mode, interval, the
' last and next download markers and the PDF and mail options. AutoDownloadFiles pairs each source
' with its date and its destination. Every property only reads or writes its private field, with
' no checks and no side effects, so keeping values consistent is up to the callers. Both classes
' have a default constructor and public read/write properties, which is the shape XmlSerializer
' needs.
#Region " Imports "

#End Region

Public Class AutoDownloadSetting

#Region " Enum "
  ''' <summary>
  ''' Unused comes first, so a new instance starts at Unused (0) until AutoFileName is assigned.
  ''' </summary>
  Public Enum AutoName
    Unused
    ProbeDescription
    ProbeSerial
    ProbeNumber
    OriginalName
  End Enum
  ''' <summary>
  ''' Daily is member 0, so Intervall is Daily unless it is set.
  ''' </summary>
  Public Enum DownloadInterval
    Daily
    Weekly
    Monthly
  End Enum
  ''' <summary>
  ''' Unused is 0 and is the starting value of TimeStamp; the other members run from the finest unit
  ''' (Minute) to the coarsest (Month).
  ''' </summary>
  Public Enum TimeStampMode
    Unused
    Minute
    Day
    Week
    Month
  End Enum

#End Region

#Region " Feilds "
  Private m_Enable As Boolean
  Private m_DeleteFileOnFlash As Boolean
  Private m_Intervall As DownloadInterval
  Private m_FilePath As String
  Private m_UserFileName As String
  Private m_AutoFileName As AutoName
  Private m_TimeStamp As TimeStampMode
  ''' <summary>
  ''' A plain Integer rather than an enum, so any value can be stored; this class gives it no
  ''' meaning.
  ''' </summary>
  Private _Extension As Integer
  ''' <summary>
  ''' Both download markers are stored as Integer, not Date; the encoding is set by whatever code
  ''' writes them.
  ''' </summary>
  Private m_LastDownloadDate As Integer
  Private m_NextDownloadDate As Integer
  ''' <summary>
  ''' No initializer, so Files is Nothing on a new instance; a list must be assigned before items
  ''' can be added.
  ''' </summary>
  Private m_Files As List(Of AutoDownloadFiles)
  Private _CreatePDF As Boolean
  Private _MailPDF As Boolean
  Private _MailAddresses As String
  ''' <summary>
  ''' Nothing in this class changes the count; it only holds what callers store.
  ''' </summary>
  Private _FailedCount As Integer

#End Region

#Region " Properties "
  Public Property Enable() As Boolean
    Get
      Return Me.m_Enable
    End Get
    Set(ByVal value As Boolean)
      Me.m_Enable = value
    End Set
  End Property
  Public Property DeleteFileOnFlash() As Boolean
    Get
      Return Me.m_DeleteFileOnFlash
    End Get
    Set(ByVal value As Boolean)
      Me.m_DeleteFileOnFlash = value
    End Set
  End Property
  Public Property Intervall() As DownloadInterval
    Get
      Return Me.m_Intervall
    End Get
    Set(ByVal value As DownloadInterval)
      Me.m_Intervall = value
    End Set
  End Property
  Public Property FilePath() As String
    Get
      Return Me.m_FilePath
    End Get
    Set(ByVal value As String)
      Me.m_FilePath = value
    End Set
  End Property
  Public Property UserFileName() As String
    Get
      Return Me.m_UserFileName
    End Get
    Set(ByVal value As String)
      Me.m_UserFileName = value
    End Set
  End Property
  Public Property AutoFileName() As AutoName
    Get
      Return Me.m_AutoFileName
    End Get
    Set(ByVal value As AutoName)
      Me.m_AutoFileName = value
    End Set
  End Property
  Public Property TimeStamp() As TimeStampMode
    Get
      Return Me.m_TimeStamp
    End Get
    Set(ByVal value As TimeStampMode)
      Me.m_TimeStamp = value
    End Set
  End Property
  Public Property [Extension]() As Integer
    Get
      Return Me._Extension
    End Get
    Set(ByVal value As Integer)
      Me._Extension = value
    End Set
  End Property
  Public Property LastDownloadDate() As Integer
    Get
      Return Me.m_LastDownloadDate
    End Get
    Set(ByVal value As Integer)
      Me.m_LastDownloadDate = value
    End Set
  End Property
  Public Property NextDownloadDate() As Integer
    Get
      Return Me.m_NextDownloadDate
    End Get
    Set(ByVal value As Integer)
      Me.m_NextDownloadDate = value
    End Set
  End Property
  ''' <summary>
  ''' The setter replaces the list reference, so a caller that keeps the old list no longer sees
  ''' what this setting holds.
  ''' </summary>
  Public Property Files() As List(Of AutoDownloadFiles)
    Get
      Return Me.m_Files
    End Get
    Set(ByVal value As List(Of AutoDownloadFiles))
      Me.m_Files = value
    End Set
  End Property
  
  Public Property CreatePDF As Boolean
    Get
      Return _CreatePDF
    End Get
    Set(ByVal value As Boolean)
      _CreatePDF = value
    End Set
  End Property
  Public Property MailPDF As Boolean
    Get
      Return _MailPDF
    End Get
    Set(ByVal value As Boolean)
      _MailPDF = value
    End Set
  End Property
  Public Property MailAddresses As String
    Get
      Return _MailAddresses
    End Get
    Set(ByVal value As String)
      _MailAddresses = value
    End Set
  End Property
  Public Property FailedCount As Integer
    Get
      Return _FailedCount
    End Get
    Set(ByVal value As Integer)
      _FailedCount = value
    End Set
  End Property
#End Region

End Class

''' <summary>
''' One entry of the Files list, linking a source to the destination it is stored under.
''' </summary>
Public Class AutoDownloadFiles

#Region " Feilds "
  Private m_Source As String
  Private m_SourceDate As Date
  Private m_Destination As String

#End Region

#Region " Properties "
  Public Property Source() As String
    Get
      Return Me.m_Source
    End Get
    Set(ByVal value As String)
      Me.m_Source = value
    End Set
  End Property
  ''' <summary>
  ''' An unset SourceDate stays at Date.MinValue, because Date is a value type.
  ''' </summary>
  Public Property SourceDate() As Date
    Get
      Return Me.m_SourceDate
    End Get
    Set(ByVal value As Date)
      Me.m_SourceDate = value
    End Set
  End Property
  Public Property Destination() As String
    Get
      Return Me.m_Destination
    End Get
    Set(ByVal value As String)
      Me.m_Destination = value
    End Set
  End Property
#End Region

End Class
