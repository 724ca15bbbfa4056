''' <summary>
''' Collects the settings for producing a report: the report type, the date range of the X axis, the
''' title and display switches, the output path, the logo and the mail recipients. Because
''' XmlSerializer cannot write a Dictionary, LimitSettings is excluded from XML.
''' PrepareSerlialzation turns it into the string LimitSettingsBack before saving.
''' RestoreSerialization rebuilds the dictionary from that string after loading, so the two calls
''' must surround each save and load. The other XmlIgnore properties are not saved, and after
''' loading they hold the defaults set by the constructor.
''' </summary>
Public Class ReportOptions
    Private _ReportType As EReportType
    Public Property ReportType() As EReportType
        Get
            Return _ReportType
        End Get
        Set(ByVal value As EReportType)
            _ReportType = value
        End Set
    End Property

    Private _ScaleData As Boolean
    Public Property ScaleData() As Boolean
        Get
            Return _ScaleData
        End Get
        Set(ByVal value As Boolean)
            _ScaleData = value
        End Set
    End Property

    Private _XScaleMin As Date
    Public Property XScaleMin() As Date
        Get
            Return _XScaleMin
        End Get
        Set(ByVal value As Date)
            _XScaleMin = value
        End Set
    End Property

    Private _XScaleMax As Date
    Public Property XScaleMax() As Date
        Get
            Return _XScaleMax
        End Get
        Set(ByVal value As Date)
            _XScaleMax = value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML, so its entries are kept across a save and load only through
    ''' LimitSettingsBack.
    ''' </summary>
    Private _LimitSettings As Dictionary(Of String, LimitSetting)
    <Xml.Serialization.XmlIgnore()> _
    Public Property LimitSettings() As Dictionary(Of String, LimitSetting)
        Get
            Return _LimitSettings
        End Get
        Set(ByVal value As Dictionary(Of String, LimitSetting))
            _LimitSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one text line per limit entry. It is current only right after PrepareSerlialzation,
    ''' and RestoreSerialization is what reads it.
    ''' </summary>
    Private _LimitSettingsBack As String
    Public Property LimitSettingsBack() As String
        Get
            Return _LimitSettingsBack
        End Get
        Set(ByVal value As String)
            _LimitSettingsBack = value
        End Set
    End Property

    Private _HideValues As List(Of String)
    Public Property HideValues() As List(Of String)
        Get
            Return _HideValues
        End Get
        Set(ByVal value As List(Of String))
            _HideValues = value
        End Set
    End Property

    Private _Title As String
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Private _ShowLegend As Boolean
    Public Property ShowLegend() As Boolean
        Get
            Return _ShowLegend
        End Get
        Set(ByVal value As Boolean)
            _ShowLegend = value
        End Set
    End Property

    Private _SavePath As String
    Public Property SavePath() As String
        Get
            Return _SavePath
        End Get
        Set(ByVal value As String)
            _SavePath = value
        End Set
    End Property

    Private _AutoOpen As Boolean
    Public Property AutoOpen() As Boolean
        Get
            Return _AutoOpen
        End Get
        Set(ByVal value As Boolean)
            _AutoOpen = value
        End Set
    End Property

    Private _UseCustomLogo As Boolean
    Public Property UseCustomLogo() As Boolean
        Get
            Return _UseCustomLogo
        End Get
        Set(ByVal value As Boolean)
            _UseCustomLogo = value
        End Set
    End Property

    Private _CustomLogoPath As String
    Public Property CustomLogoPath() As String
        Get
            Return _CustomLogoPath
        End Get
        Set(ByVal value As String)
            _CustomLogoPath = value
        End Set
    End Property

    Private _ShowLabels As Boolean
    Public Property ShowLabels() As Boolean
        Get
            Return _ShowLabels
        End Get
        Set(ByVal value As Boolean)
            _ShowLabels = value
        End Set
    End Property

    Private _ShowRoller As Boolean
    Public Property ShowRoller() As Boolean
        Get
            Return _ShowRoller
        End Get
        Set(ByVal value As Boolean)
            _ShowRoller = value
        End Set
    End Property

    Private _RollerPos As Date
    ''' <summary>
    ''' RollerPos is not saved, so after loading it holds Date's default value.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property RollerPos() As Date
        Get
            Return _RollerPos
        End Get
        Set(ByVal value As Date)
            _RollerPos = value
        End Set
    End Property

    Private _UseOriginalLimits As Boolean
    ''' <summary>
    ''' This flag is not saved, so after loading it is False.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
 Public Property UseOriginalLimits() As Boolean
        Get
            Return _UseOriginalLimits
        End Get
        Set(ByVal value As Boolean)
            _UseOriginalLimits = value
        End Set
    End Property

    Private _SendMail As Boolean
    Public Property SendMail() As Boolean
        Get
            Return _SendMail
        End Get
        Set(ByVal value As Boolean)
            _SendMail = value
        End Set
    End Property

    Private _MailReceivers As List(Of String)
    Public Property MailReceivers() As List(Of String)
        Get
            Return _MailReceivers
        End Get
        Set(ByVal value As List(Of String))
            _MailReceivers = value
        End Set
    End Property

    Private _ID_TimeStamp As Date
    ''' <summary>
    ''' This timestamp is not saved, so a loaded instance carries the time the constructor ran
    ''' during loading, not the time the object was first created.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property ID_TimeStamp() As Date
        Get
            Return _ID_TimeStamp
        End Get
        Set(ByVal value As Date)
            _ID_TimeStamp = value
        End Set
    End Property

    Private _CombinedMode As Boolean
    <Xml.Serialization.XmlIgnore()> _
 Public Property CombinedMode() As Boolean
        Get
            Return _CombinedMode
        End Get
        Set(ByVal value As Boolean)
            _CombinedMode = value
        End Set
    End Property

    ''' <summary>
    ''' The collections are created here so that callers and RestoreSerialization can add items
    ''' without checking for Nothing. XmlSerializer also runs this constructor, which is why the
    ''' ignored properties end up with these defaults.
    ''' </summary>
    Public Sub New()
        LimitSettings = New Dictionary(Of String, LimitSetting)
        HideValues = New List(Of String)
        MailReceivers = New List(Of String)
        ID_TimeStamp = Date.Now
        CombinedMode = False
    End Sub

    ''' <summary>
    ''' Call this before serializing, because it replaces LimitSettingsBack with the current
    ''' dictionary. An empty dictionary gives an empty string.
    ''' </summary>
    Public Sub PrepareSerlialzation()
        Dim Limits As New Text.StringBuilder
        For Each KVP As KeyValuePair(Of String, LimitSetting) In LimitSettings
            ' The key is passed through Tools.EncodeBase64String before "_" is used as the field
            ' separator. Numbers use the invariant culture's format.
            Dim Line As String = String.Format(Globalization.CultureInfo.InvariantCulture, "{0}_{1}_{2}_{3}_{4}", _
                                               Tools.EncodeBase64String(KVP.Key), _
                                               KVP.Value.HighActive, KVP.Value.HighValue, _
                                               KVP.Value.LowActive, KVP.Value.LowValue)
            ' AppendLine ends each line with Environment.NewLine. RestoreSerialization splits on
            ' CR and on LF separately and drops empty pieces, so a CRLF ending produces no blank
            ' entries.
            Limits.AppendLine(Line)
        Next
        LimitSettingsBack = Limits.ToString
    End Sub

    ''' <summary>
    ''' Call this after deserializing. It adds entries to the existing dictionary and does not clear
    ''' it, and a Nothing backing string leaves the dictionary unchanged.
    ''' </summary>
    Public Sub RestoreSerialization()
        If LimitSettingsBack IsNot Nothing Then
            Dim Lines() As String = LimitSettingsBack.Split(New String() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            For Each Line As String In Lines
                Dim Parts() As String = Line.Split("_"c)
                ' A line with any other number of parts is skipped without notice.
                If Parts.Length = 5 Then
                    ' If decoding, parsing or adding fails, only that line is dropped and the rest
                    ' still load.
                    Try
                        Dim Name As String = Tools.DecoceBase64String(Parts(0))
                        Dim HighAct As Boolean = Boolean.Parse(Parts(1))
                        Dim HighValue As Single = ParseLimitValue(Parts(2))
                        Dim LowAct As Boolean = Boolean.Parse(Parts(3))
                        Dim LowValue As Single = ParseLimitValue(Parts(4))
                        Dim ls As New LimitSetting
                        ls.HighActive = HighAct
                        ls.HighValue = HighValue
                        ls.LowActive = LowAct
                        ls.LowValue = LowValue
                        ' Add throws when the key is already present, whether from an earlier line
                        ' or from entries added before this call. The exception is caught below,
                        ' so the first entry for a key is the one kept.
                        LimitSettings.Add(Name, ls)
                    Catch ex As Exception
                    End Try

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the invariant format first, such as "1.5". If that fails it falls back to the current
    ''' culture, so "1,5" still reads as 1.5 under a culture that uses a decimal comma. If both
    ''' attempts fail, the exception reaches the caller's Try block.
    ''' </summary>
    Private Shared Function ParseLimitValue(ByVal Text As String) As Single
        Dim Value As Single
        ' The Float style accepts surrounding spaces, a sign, a decimal point and an exponent, but
        ' not thousands separators. That is why "1,5" fails here and reaches the culture fallback.
        If Single.TryParse(Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Value) Then
            Return Value
        End If
        ' Text written in the current culture's format.
        Return Single.Parse(Text)
    End Function
End Class
