''' <summary>
''' Holds the settings for recording probe data to files: whether recording is on and ready, the
''' interval, the directory, and how file names are made from a prefix, a description mode, an
''' indexer and an extension, plus the PDF and mail options. Each property only stores its field and
''' does no checks. The enums are read by other code that builds and rotates files. A new instance
''' starts at the first member of each enum (Endless, xls, None, None), at False for the flags, and
''' at Nothing for the strings.
''' </summary>
Public Class ProbeRecordSetting
#Region " Enum "
  ''' <summary>
  ''' Endless is 0 and is the default; each other member names the period after which recording goes
  ''' on in a new file.
  ''' </summary>
  Public Enum FileMode
    Endless
    EveryHour
    EveryDay
    EveryWeek
    EveryMonth
    EveryYear
  End Enum
  ''' <summary>
  ''' Member names are lower-case, so Extension.ToString() gives "xls" or "log" with no dot.
  ''' </summary>
  Public Enum Extension
    xls
    log
  End Enum
  ''' <summary>
  ''' None is the default, so no index is added to file names unless one is chosen.
  ''' </summary>
  Public Enum Indexer
    None
    Count
    TimeStamp
  End Enum
  ''' <summary>
  ''' The two DescPlus members combine the description with a second value; None (0) is the default.
  ''' </summary>
  Public Enum DescriptionMode
    None
    Description
    Serial
    DescPlusProbeNr
    DescPlusProbeDesc
  End Enum

#End Region

#Region " Feilds "
  Private m_Activated As Boolean
  Private m_Ready As Boolean
  ''' <summary>
  ''' Stored as a bare Integer; the unit is defined by the code that reads it.
  ''' </summary>
  Private m_Intervall As Integer
  Private m_SaveMode As FileMode
  Private m_SaveDirectory As String
  Private m_FilePrefix As String
  Private m_DeviceDescriptionMode As DescriptionMode
  Private m_FileIndexer As Indexer
  Private m_FileExtension As Extension
  ''' <summary>
  ''' Held apart from SaveDirectory and FilePrefix, so setting those does not change this value.
  ''' </summary>
  Private m_FileName As String
  

  Private _CreatePDF As Boolean
  Private _MailPDF As Boolean
  Private _MailAddresses As String
#End Region

#Region " Properties "
  Public Property Activated() As Boolean
    Get
      Return Me.m_Activated
    End Get
    Set(ByVal value As Boolean)
      Me.m_Activated = value
    End Set
  End Property
  Public Property Ready() As Boolean
    Get
      Return Me.m_Ready
    End Get
    Set(ByVal value As Boolean)
      Me.m_Ready = value
    End Set
  End Property
  Public Property Intervall() As Integer
    Get
      Return Me.m_Intervall
    End Get
    Set(ByVal value As Integer)
      Me.m_Intervall = value
    End Set
  End Property
  Public Property SaveMode() As FileMode
    Get
      Return Me.m_SaveMode
    End Get
    Set(ByVal value As FileMode)
      Me.m_SaveMode = value
    End Set
  End Property
  Public Property SaveDirectory() As String
    Get
      Return Me.m_SaveDirectory
    End Get
    Set(ByVal value As String)
      Me.m_SaveDirectory = value
    End Set
  End Property
  Public Property FilePrefix() As String
    Get
      Return Me.m_FilePrefix
    End Get
    Set(ByVal value As String)
      Me.m_FilePrefix = value
    End Set
  End Property
  Public Property DeviceDescriptionMode() As DescriptionMode
    Get
      Return Me.m_DeviceDescriptionMode
    End Get
    Set(ByVal value As DescriptionMode)
      Me.m_DeviceDescriptionMode = value
    End Set
  End Property
  Public Property FileIndexer() As Indexer
    Get
      Return Me.m_FileIndexer
    End Get
    Set(ByVal value As Indexer)
      Me.m_FileIndexer = value
    End Set
  End Property
  Public Property FileExtension() As Extension
    Get
      Return Me.m_FileExtension
    End Get
    Set(ByVal value As Extension)
      Me.m_FileExtension = value
    End Set
  End Property
  Public Property FileName() As String
    Get
      Return Me.m_FileName
    End Get
    Set(ByVal value As String)
      Me.m_FileName = value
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

#End Region

End Class
