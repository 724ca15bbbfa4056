' Holds the stored settings of one connected device. It serializes through
' System.Xml.Serialization, which skips the properties marked XmlIgnore. Two identity strings
' drive all the lookup functions: sUnitID, a one-character code, and sUnitType, a numeric string
' parsed with Val. The lookups map them to manager, driver, logging and adjust type names and to
' relay and probe limits. Probe visibility is also reachable by index 0 to 7 through ProbeVisible
' and SetProbeVisible, and the setters behind indices 0 to 6 raise ProbeVisibleChanged when the
' value actually changes. Room layout labels and per-probe record settings are kept in two lists
' that the helper methods at the end search and prune.
Imports System.Xml.Serialization

Public Class DeviceSettings


  ' available Alarm Schema
  Private m_AlarmSchema As Integer

  Public Property AlarmSchema() As Integer
    Get
      Return m_AlarmSchema
    End Get
    Set(ByVal Value As Integer)
      m_AlarmSchema = Value
    End Set
  End Property


  ' im Explorer expandiert ?
  Private m_Expanded As Boolean

  Public Property Expanded() As Boolean
    Get
      Return m_Expanded
    End Get
    Set(ByVal Value As Boolean)
      m_Expanded = Value
    End Set
  End Property

  ' erweiterte Unitgroup Informationen
  Private m_sUnitGroup As String

  Public Property sUnitGroup() As String
    Get
      Return m_sUnitGroup
    End Get
    Set(ByVal Value As String)
      m_sUnitGroup = Value
    End Set
  End Property


  ' erweiterte Unitgroup Informationen
  Private m_UnitGroupID As Integer

  Public Property UnitGroupID() As Integer
    Get
      Return m_UnitGroupID
    End Get
    Set(ByVal Value As Integer)
      m_UnitGroupID = Value
    End Set
  End Property

  ' 2026 iUnitPos : Position innerhalb der Unit
  Private m_iUnitPos As Integer

  Public Property iUnitPos() As Integer
    Get
      Return m_iUnitPos
    End Get
    Set(ByVal Value As Integer)
      m_iUnitPos = Value
    End Set
  End Property

  ' 2026 Unitgroup Informationen
  Private m_sUnitID As String           ' Unit
  Private m_sUnitType As String         ' Type
  Private m_sUnitsName As String        ' Name


  ' Hersteller spezifischer Typname
  Private m_UnitTypeName As String

  ''' <summary>
  ''' Every Device* function below compares this value against single-character codes,
  ''' case-sensitively, so "F" and "f" select different branches. A value matching no Case falls
  ''' through to each function's default.
  ''' </summary>
  Public Property sUnitID() As String
    Get
      Return Me.m_sUnitID
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitID = Value
    End Set
  End Property
  ''' <summary>
  ''' Kept as text and converted with Val wherever it is tested, so leading digits count and text
  ''' without a leading number yields 0. For example "78" becomes 78, which selects HM43 for unit
  ''' "H".
  ''' </summary>
  Public Property sUnitType() As String
    Get
      Return Me.m_sUnitType
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitType = Value
    End Set
  End Property
  Public Property sUnitsName() As String
    Get
      Return Me.m_sUnitsName
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitsName = Value
    End Set
  End Property
  Public Property UnitTypeName() As String
    Get
      Return m_UnitTypeName
    End Get
    Set(ByVal Value As String)
      m_UnitTypeName = Value
    End Set
  End Property


  ' 2026 S/N der Unit
  Private m_sUnitSerialNumber As String
  Public Property sUnitSerialNumber() As String
    Get
      Return Me.m_sUnitSerialNumber
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitSerialNumber = Value
    End Set
  End Property


  ' 2026 Bus Address der Unit
  Private m_byUnitAddress As Byte
  ''' <summary>
  ''' Held as a Byte, so the bus address is limited to 0 through 255 and a larger value fails on
  ''' assignment.
  ''' </summary>
  Public Property byUnitAddress() As Byte
    Get
      Return Me.m_byUnitAddress
    End Get
    Set(ByVal Value As Byte)
      Me.m_byUnitAddress = Value
    End Set
  End Property


  ' 2026 Busverbindung, die zur Unit führt
  Private m_iUnitInterface As Integer
  Private m_sUnitInterfaceAdr As String
  Public Property iUnitInterface() As Integer
    Get
      Return Me.m_iUnitInterface
    End Get
    Set(ByVal Value As Integer)
      Me.m_iUnitInterface = Value
    End Set
  End Property
  Public Property sUnitInterfaceAdr() As String
    Get
      Return Me.m_sUnitInterfaceAdr
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitInterfaceAdr = Value
    End Set
  End Property


  ' Interface Adresse der Hygropoint
  Private m_iMasterInterface As Integer
  Private m_sMasterInterfaceAdr As String
  Public Property iMasterInterface() As Integer
    Get
      Return Me.m_iMasterInterface
    End Get
    Set(ByVal Value As Integer)
      Me.m_iMasterInterface = Value
    End Set
  End Property
  Public Property sMasterInterfaceAdr() As String
    Get
      Return Me.m_sMasterInterfaceAdr
    End Get
    Set(ByVal Value As String)
      Me.m_sMasterInterfaceAdr = Value
    End Set
  End Property


  ' kommunikationsrate
  Private m_sUnitBaudrate As String
  Public Property sUnitBaudrate() As String
    Get
      Return Me.m_sUnitBaudrate
    End Get
    Set(ByVal Value As String)
      Me.m_sUnitBaudrate = Value
    End Set
  End Property


  Private m_bAvailable As Boolean

  Public Property bAvailable() As Boolean
    Get
      Return m_bAvailable
    End Get
    Set(ByVal Value As Boolean)
      m_bAvailable = Value
    End Set
  End Property

  Private m_bSeeF1FormProgNT As Boolean

  ''' <summary>
  ''' Backs probe index 0 for ProbeVisible and SetProbeVisible.
  ''' </summary>
  Public Property bSeeF1FormProgNT() As Boolean
    Get
      Return m_bSeeF1FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      ' The comparison means that assigning the current value again stores nothing and raises no
      ' event, so handlers only see real transitions.
      If Value <> m_bSeeF1FormProgNT Then
        m_bSeeF1FormProgNT = Value
        ' The index passed in the event arguments is the same index ProbeVisible uses, so a
        ' handler can map the event back to this flag.
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(0, Value))
      End If
    End Set
  End Property

  Private m_bSeeF2FormProgNT As Boolean

  ''' <summary>
  ''' Probe index 1; it follows the same change-check-then-raise pattern as index 0.
  ''' </summary>
  Public Property bSeeF2FormProgNT() As Boolean
    Get
      Return m_bSeeF2FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeF2FormProgNT Then
        m_bSeeF2FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(1, Value))
      End If
    End Set
  End Property
  Private m_bSeeF3FormProgNT As Boolean

  ''' <summary>
  ''' Probe index 2, with the same change check before raising.
  ''' </summary>
  Public Property bSeeF3FormProgNT() As Boolean
    Get
      Return m_bSeeF3FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeF3FormProgNT Then
        m_bSeeF3FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(2, Value))
      End If
    End Set
  End Property

  Private m_bSeeOF4FormProgNT As Boolean

  ''' <summary>
  ''' The OF4 to OF7 flags continue the numbering as indices 3 to 6, one less than the digit in
  ''' their names.
  ''' </summary>
  Public Property bSeeOF4FormProgNT() As Boolean
    Get
      Return m_bSeeOF4FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeOF4FormProgNT Then
        m_bSeeOF4FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(3, Value))
      End If

    End Set
  End Property
  Private m_bSeeOF5FormProgNT As Boolean

  Public Property bSeeOF5FormProgNT() As Boolean
    Get
      Return m_bSeeOF5FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeOF5FormProgNT Then
        m_bSeeOF5FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(4, Value))
      End If

    End Set
  End Property
  Private m_bSeeOF6FormProgNT As Boolean

  Public Property bSeeOF6FormProgNT() As Boolean
    Get
      Return m_bSeeOF6FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeOF6FormProgNT Then
        m_bSeeOF6FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(5, Value))
      End If
    End Set
  End Property

  Private m_bSeeOF7FormProgNT As Boolean

  Public Property bSeeOF7FormProgNT() As Boolean
    Get
      Return m_bSeeOF7FormProgNT
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bSeeOF7FormProgNT Then
        m_bSeeOF7FormProgNT = Value
        RaiseEvent ProbeVisibleChanged(Me, New ProbeVisibleEventArgs(6, Value))
      End If
    End Set
  End Property

  Private m_bSeeODFormProgNT As Boolean

  ''' <summary>
  ''' This flag is index 7 in ProbeVisible and SetProbeVisible, but its setter has no change check
  ''' and raises no ProbeVisibleChanged. Changes made through index 7 therefore reach no event
  ''' handler.
  ''' </summary>
  Public Property bSeeODFormProgNT() As Boolean
    Get
      Return m_bSeeODFormProgNT
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeODFormProgNT = Value
    End Set
  End Property


  Private m_bSeeFormula As Boolean

  Public Property bSeeFormula() As Boolean
    Get
      Return m_bSeeFormula
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeFormula = Value
    End Set
  End Property


  Private m_bSeeRelais1 As Boolean

  ''' <summary>
  ''' Relay flags 1 through 6 are plain stored values with no event. DeviceMaxRelaisCount returns at
  ''' most 6, for unit "C", which matches the number of flags here.
  ''' </summary>
  Public Property bSeeRelais1() As Boolean
    Get
      Return m_bSeeRelais1
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais1 = Value
    End Set
  End Property

  Private m_bSeeRelais2 As Boolean

  Public Property bSeeRelais2() As Boolean
    Get
      Return m_bSeeRelais2
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais2 = Value
    End Set
  End Property

  Private m_bSeeRelais3 As Boolean

  Public Property bSeeRelais3() As Boolean
    Get
      Return m_bSeeRelais3
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais3 = Value
    End Set
  End Property

  Private m_bSeeRelais4 As Boolean

  Public Property bSeeRelais4() As Boolean
    Get
      Return m_bSeeRelais4
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais4 = Value
    End Set
  End Property

  Private m_bSeeRelais5 As Boolean

  Public Property bSeeRelais5() As Boolean
    Get
      Return m_bSeeRelais5
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais5 = Value
    End Set
  End Property

  Private m_bSeeRelais6 As Boolean

  Public Property bSeeRelais6() As Boolean
    Get
      Return m_bSeeRelais6
    End Get
    Set(ByVal Value As Boolean)
      m_bSeeRelais6 = Value
    End Set
  End Property


  Private m_bOpcInfo As Boolean

  ''' <summary>
  ''' The bOpc* flags are serialized, unlike the bCreateOpc* flags further down, which are excluded
  ''' from XML.
  ''' </summary>
  Public Property bOpcInfo() As Boolean
    Get
      Return m_bOpcInfo
    End Get
    Set(ByVal Value As Boolean)
      m_bOpcInfo = Value
    End Set
  End Property


  Private m_bOpcMeasure As Boolean

  Public Property bOpcMeasure() As Boolean
    Get
      Return m_bOpcMeasure
    End Get
    Set(ByVal Value As Boolean)
      m_bOpcMeasure = Value
    End Set
  End Property

  Private m_bOpcFile As Boolean

  Public Property bOpcFile() As Boolean
    Get
      Return m_bOpcFile
    End Get
    Set(ByVal Value As Boolean)
      m_bOpcFile = Value
    End Set
  End Property

  Private m_bOpcAlert As Boolean

  Public Property bOpcAlert() As Boolean
    Get
      Return m_bOpcAlert
    End Get
    Set(ByVal Value As Boolean)
      m_bOpcAlert = Value
    End Set
  End Property

  Private m_bCreateOpcInfo As Boolean
  ''' <summary>
  ''' XmlIgnore keeps this out of the XML, so after deserialization it is False until code sets it
  ''' during the session; the same holds for the other bCreateOpc* properties.
  ''' </summary>
  <XmlIgnore> Public Property bCreateOpcInfo() As Boolean
    Get
      Return m_bCreateOpcInfo
    End Get
    Set(ByVal Value As Boolean)
      m_bCreateOpcInfo = Value
    End Set
  End Property


  Private m_bCreateOpcMeasure As Boolean
  <XmlIgnore> Public Property bCreateOpcMeasure() As Boolean
    Get
      Return m_bCreateOpcMeasure
    End Get
    Set(ByVal Value As Boolean)
      m_bCreateOpcMeasure = Value
    End Set
  End Property

  Private m_bCreateOpcFile As Boolean
  <XmlIgnore> Public Property bCreateOpcFile() As Boolean
    Get
      Return m_bCreateOpcFile
    End Get
    Set(ByVal Value As Boolean)
      m_bCreateOpcFile = Value
    End Set
  End Property


  Private m_bCreateOpcAlert As Boolean
  <XmlIgnore> Public Property bCreateOpcAlert() As Boolean
    Get
      Return m_bCreateOpcAlert
    End Get
    Set(ByVal Value As Boolean)
      m_bCreateOpcAlert = Value
    End Set
  End Property

  Private m_AutoDownload As AutoDownloadSetting
  ''' <summary>
  ''' There is no initializer and the constructor does not set it, so it is Nothing until assigned
  ''' or filled by deserialization.
  ''' </summary>
  Public Property AutoDownload() As AutoDownloadSetting
    Get
      Return m_AutoDownload
    End Get
    Set(ByVal Value As AutoDownloadSetting)
      m_AutoDownload = Value
    End Set
  End Property

  Private m_SelectedItems As String

  Public Property SelectedItems() As String
    Get
      Return m_SelectedItems
    End Get
    Set(ByVal value As String)
      m_SelectedItems = value
    End Set
  End Property

  ''' <summary>
  ''' Starts as an empty list. The setter can replace it with Nothing; GetLayoutItemFor handles
  ''' that, but RemoveLayoutItemFor needs the list to be non-null.
  ''' </summary>
  Private m_LayoutLabels As New List(Of RoomLayoutLabel)
  Public Property LayoutLabels As List(Of RoomLayoutLabel)
    Get
      Return m_LayoutLabels
    End Get
    Set(value As List(Of RoomLayoutLabel))
      m_LayoutLabels = value
    End Set
  End Property

  Private m_RecordSettings As List(Of ProbeRecordSetting)
  ''' <summary>
  ''' Created empty by the constructor. ProbeIsLogging reads entries by position, so entry n belongs
  ''' to probe index n.
  ''' </summary>
  Public Property RecordSettings As List(Of ProbeRecordSetting)
    Get
      Return m_RecordSettings
    End Get
    Set(value As List(Of ProbeRecordSetting))
      m_RecordSettings = value
    End Set
  End Property


  Private _LogHc2RcSettings As String
  Public Property LogHc2RcSettings As String
    Get
      Return _LogHc2RcSettings
    End Get
    Set(value As String)
      _LogHc2RcSettings = value
    End Set
  End Property

  Private _LogHc2InterfaceIp As String
  Public Property LogHc2InterfaceIp As String
    Get
      Return _LogHc2InterfaceIp
    End Get
    Set(value As String)
      _LogHc2InterfaceIp = value
    End Set
  End Property

  Private _ShowFastConfigDialog As Boolean
  ''' <summary>
  ''' Excluded from XML like the bCreateOpc* flags, so it is False after every load.
  ''' </summary>
  <XmlIgnore()> _
  Public Property ShowFastConfigDialog As Boolean
    Get
      Return _ShowFastConfigDialog
    End Get
    Set(value As Boolean)
      _ShowFastConfigDialog = value
    End Set
  End Property


  ''' <summary>
  ''' Index 0 to 7 selects one visibility flag, and any other index, such as -1 or 8, returns False
  ''' instead of throwing.
  ''' </summary>
  Public Function ProbeVisible(Index As Integer) As Boolean
    If Index = 0 Then
      Return Me.bSeeF1FormProgNT
    ElseIf Index = 1 Then
      Return Me.bSeeF2FormProgNT
    ElseIf Index = 2 Then
      Return Me.bSeeF3FormProgNT
    ElseIf Index = 3 Then
      Return Me.bSeeOF4FormProgNT
    ElseIf Index = 4 Then
      Return Me.bSeeOF5FormProgNT
    ElseIf Index = 5 Then
      Return Me.bSeeOF6FormProgNT
    ElseIf Index = 6 Then
      Return Me.bSeeOF7FormProgNT
    ElseIf Index = 7 Then
      Return Me.bSeeODFormProgNT
    End If
    Return False
  End Function

  ''' <summary>
  ''' Returns the Activated value of the record at this position when the list exists and is long
  ''' enough. Otherwise control reaches End Function without a Return and the Boolean default False
  ''' is returned, for example index 3 with only 2 records. A negative index passes the Count test
  ''' and makes the list indexer throw.
  ''' </summary>
  Public Function ProbeIsLogging(index As Integer) As Boolean
    If Me.m_RecordSettings IsNot Nothing AndAlso Me.m_RecordSettings.Count > index Then
      Return Me.m_RecordSettings(index).Activated
    End If
  End Function

  ''' <summary>
  ''' Each If is independent, but at most one can match, so one flag changes and its setter decides
  ''' whether to raise the event. An index outside 0 to 7 is ignored silently.
  ''' </summary>
  Public Sub SetProbeVisible(index As Integer, newStatus As Boolean)
    If index = 0 Then Me.bSeeF1FormProgNT = newStatus
    If index = 1 Then Me.bSeeF2FormProgNT = newStatus
    If index = 2 Then Me.bSeeF3FormProgNT = newStatus
    If index = 3 Then Me.bSeeOF4FormProgNT = newStatus
    If index = 4 Then Me.bSeeOF5FormProgNT = newStatus
    If index = 5 Then Me.bSeeOF6FormProgNT = newStatus
    If index = 6 Then Me.bSeeOF7FormProgNT = newStatus
    If index = 7 Then Me.bSeeODFormProgNT = newStatus
  End Sub

#Region "Load and Save"


  Public Function DeviceIsProbe() As Boolean
    ' is the Unit from ID or Type a probe
    Dim iUnitType As Integer
    ' Val turns the type text into a number once, for the "H" and "E" tests below.
    iUnitType = Val(Me.sUnitType)
    If Me.sUnitID = "F" Then
      Return True
    ElseIf Me.sUnitID = "H" And iUnitType = 78 Then
      Return True
    ElseIf Me.sUnitID = "G" Then
      Return True
    ElseIf Me.sUnitID = "g" Then
      Return True
    ElseIf Me.sUnitID = "E" Then ' Only EE08
      ' Only types 40 through 49 qualify, so "E" with "45" returns True while "E" with "50" falls
      ' through to the final False.
      If iUnitType >= 40 And iUnitType <= 49 Then
        Return True
      End If
    ElseIf Me.sUnitID = "f" Then
      Return True
    ElseIf Me.sUnitID = "d" Then
      Return True
    ElseIf Me.sUnitID = "a" Then
      Return True
    End If
    Return False

  End Function

  ''' <summary>
  ''' Starts from "" so that unlisted codes, and "P" with a type other than 20 or 23, return an
  ''' empty string rather than Nothing.
  ''' </summary>
  Public Function DeviceManagerType() As String
    Dim type As Integer
    type = Val(Me.sUnitType)
    DeviceManagerType = ""

    Select Case Me.sUnitID
      Case "F" : DeviceManagerType = IIf(type=120,"HL20","ROPCB")
      Case "P" : If type = 20 Then DeviceManagerType = "HF5"
        If type = 23 Then DeviceManagerType = "HP23"
      ' type \ 10 is integer division, so any type from 80 to 89 gives 8 and yields HP23. For
      ' example 84 \ 10 = 8, while 78 gives 7 and reaches the HM43 test, and 50 ends as HF5.
      Case "H" : DeviceManagerType = IIf(type \ 10 = 8, "HP23", IIf(type = 78, "HM43", "HF5"))
      Case "L", "K" : DeviceManagerType = "HygroLogNT"
      ' These fifteen single-character codes all share the same manager name.
      Case "0", "3", "u", "U", "m", "M", "6", "1", "i", "I", "5", "R", "2", "b", "B" : DeviceManagerType = "Flex"
      Case "D" : DeviceManagerType = "DigiInterface"
      Case "A" : DeviceManagerType = "AlarmBox"
      Case "S" : DeviceManagerType = "HygroStat"
      Case "G" : DeviceManagerType = "GPL"
      Case "g" : DeviceManagerType = "GPLFG2"
      Case "T" : DeviceManagerType = "HygroLab"
      Case "E" : DeviceManagerType = "PF4"
      Case "f" : DeviceManagerType = "LowDp"
      Case "d" : DeviceManagerType = "AWD"
      Case "a" : DeviceManagerType = "HL1"
      Case "C" : DeviceManagerType = "CRP"
      Case "c" : DeviceManagerType = "CRP1"
    End Select

  End Function

  ''' <summary>
  ''' Shared counterpart of DeviceManagerType that takes the code and a numeric type directly, so no
  ''' instance or Val call is needed. Its table differs in places: "F" also maps 121 to HL20, "P"
  ''' uses 22 rather than 20, and "g" is not listed and returns "".
  ''' </summary>
  Public Shared Function GetDeviceDriverName(ByVal id As String, ByVal type As Integer) As String
    Dim result As String = ""
    Select Case id
      ' IIf returns Object, and the result is converted to String on assignment. Both branches are
      ' constants, so IIf evaluating both of them has no side effect.
      Case "F" : result = IIf(type = 120 Or type = 121, "HL20", "HygroClip")
      Case "P" : If type = 22 Then result = "HF5"
        If type = 23 Then result = "HP23"
      Case "H" : result = IIf(type \ 10 = 8, "HP23", IIf(type = 78, "HM43", "HF5"))
      Case "L", "K" : result = "HygroLogNT"
      Case "0", "3", "u", "U", "m", "M", "6", "1", "i", "I", "5", "R", "2", "b", "B" : result = "HygroFlex"
      Case "D" : result = "HygroClipDI"
      Case "A" : result = "HygroClipAlarm"
      Case "S" : result = "HygroStatMB"
      Case "G" : result = "GPL"
      Case "T" : result = "HygroLab"
      Case "E" : result = "PF4"
      Case "f" : result = "LowDp"
      Case "d" : result = "AWD"
      Case "a" : result = "HL1"
      Case "C" : result = "CRP"
      Case "c" : result = "C1RP"
    End Select
    Return result
  End Function

  Public Function DeviceLoggingType() As String
    'DeviceLog(ger)Type nicht korrekt übersetzt! Die Logger Dateien enthalten die Typen X und N die im UNSTPE aber als O abgelegt werden mussen
    Dim type As Integer
    type = Val(Me.sUnitType)
    Select Case Me.sUnitID
      ' Three outcomes for "F": 120 gives HL20, 20 gives an empty string, and any other type gives
      ' ROPCB.
      Case "F" : DeviceLoggingType = IIf(type=120,"HL20",IIf(type=20,"","ROPCB"))
      Case "P" : DeviceLoggingType = IIf(type = 23, "HP23", "")
      Case "L", "K" : DeviceLoggingType = "HygroLogNT"
      Case "G" : DeviceLoggingType = "GPL"
      Case "g" : DeviceLoggingType = "GPLFG2"
      Case "a" : DeviceLoggingType = "HL1"
      Case Else : DeviceLoggingType = ""
    End Select

  End Function

  ''' <summary>
  ''' Only codes "L" and "K" produce a non-empty result.
  ''' </summary>
  Public Function DeviceExplorerType() As String
    DeviceExplorerType = ""
    Select Case Me.sUnitID
      Case "L", "K" : DeviceExplorerType = "HygroLogNT"
    End Select
  End Function

  ''' <summary>
  ''' There is no initial assignment and no Case Else, so an unlisted code returns Nothing, not "",
  ''' unlike DeviceManagerType. The same happens for "a" when its type is neither 0 nor 1.
  ''' </summary>
  Public Function DeviceAdjustType() As String
    ' Equivalent ist in UserProbeFunction!
    Dim type As Integer
    type = Val(Me.sUnitType)
    Select Case Me.sUnitID
      Case "F" : DeviceAdjustType = "HC2"
      Case "P" : DeviceAdjustType = "A3000"
      Case "H" : DeviceAdjustType = IIf(type = 78, "HM43", "A3000")
      Case "L" : DeviceAdjustType = "A2000"
      Case "K" : DeviceAdjustType = "A3000"
      Case "0", "3", "u", "U", "m", "M", "6", "1", "i", "I", "5", "R" : DeviceAdjustType = "A2000"
      Case "D" : DeviceAdjustType = "A2000" 'A3000 ??
      Case "S" : DeviceAdjustType = "A2000"
      Case "G" : DeviceAdjustType = "A3000"
      Case "g" : DeviceAdjustType = "A3000"
      Case "T" : DeviceAdjustType = "A3000"
      Case "E" : DeviceAdjustType = "PF4"
      Case "f" : DeviceAdjustType = "LowDp"
      Case "d" : DeviceAdjustType = "A3000"
      ' The two If lines are separate statements under the same Case, and only one can match a
      ' given type.
      Case "a" : If type = 0 Then DeviceAdjustType = "HL1"
        If type = 1 Then DeviceAdjustType = "A3000"
      Case "C" : DeviceAdjustType = "A3000"
      Case "c" : DeviceAdjustType = "A3000"
    End Select

  End Function

  ''' <summary>
  ''' Starts at 0, so every unlisted code reports no relays.
  ''' </summary>
  Public Function DeviceMaxRelaisCount() As Integer
    ' liefert die maximale Anzahl von Relais des Device
    Dim iUnitType As Integer
    iUnitType = Val(Me.sUnitType)
    DeviceMaxRelaisCount = 0
    Select Case Me.sUnitID
      Case "H"
        ' The same integer-division test as in DeviceManagerType: types 80 to 89 have 4 relays,
        ' and every other "H" type keeps 0.
        If iUnitType \ 10 = 8 Then
          DeviceMaxRelaisCount = 4
        End If
      Case "L"
        DeviceMaxRelaisCount = 2
      Case "K"
        DeviceMaxRelaisCount = 2
      Case "A"
        DeviceMaxRelaisCount = 4
      Case "E"
        DeviceMaxRelaisCount = 1
      Case "C"
        DeviceMaxRelaisCount = 6
    End Select

  End Function

  Public Function DeviceMaxProbeCount() As Integer
    Dim iUnitType As Integer
    iUnitType = Val(Me.sUnitType)
    ' Defaults to 1, so unlisted codes, and listed codes whose type condition fails, report a
    ' single probe. The largest result, 8 for "L" and "K", equals the number of indices
    ' ProbeVisible accepts.
    DeviceMaxProbeCount = 1
    Select Case Me.sUnitID
      Case "P" : If iUnitType = 23 Then DeviceMaxProbeCount = 2 ' only HP23
      Case "H" : If iUnitType \ 10 = 8 Then DeviceMaxProbeCount = 2 ' Hm4x kann zwei Sonden
      Case "L" : DeviceMaxProbeCount = 8
      Case "K" : DeviceMaxProbeCount = 8
      Case "2", "M", "m" : DeviceMaxProbeCount = 2
      Case "U", "u" : DeviceMaxProbeCount = 2
      Case "B", "b" : DeviceMaxProbeCount = 4
      Case "D" : DeviceMaxProbeCount = 4
      Case "T" : DeviceMaxProbeCount = 4
      Case "E" : DeviceMaxProbeCount = 2
      Case "C" : DeviceMaxProbeCount = 7
      Case "g" : If iUnitType = 115 Then DeviceMaxProbeCount = 2 ' GPL mit Probe
      Case "G" : If iUnitType = 4 Then DeviceMaxProbeCount = 2
      Case "F" : If iUnitType = 110 Then DeviceMaxProbeCount = 2 ' ROPCB
    End Select

  End Function

  ''' <summary>
  ''' Same table as DeviceMaxProbeCount but shared and keyed by a Char. For example ("H"c, 84) gives
  ''' 84 \ 10 = 8 and returns 2, and ("G"c, 3) stays at 1.
  ''' </summary>
  Public Shared Function GetMaxProbeCount(ByVal deviceId As Char, ByVal deviceType As Integer) As Integer
    Dim result As Integer = 1
    Select Case deviceId
      Case "P"c : If deviceType = 23 Then result = 2 ' only HP23
      Case "H"c : If deviceType \ 10 = 8 Then result = 2 ' Hm4x kann zwei Sonden
      Case "L"c : result = 8
      Case "K"c : result = 8
      Case "2"c, "M"c, "m"c : result = 2
      Case "U"c, "u"c : result = 2
      Case "B"c, "b"c : result = 4
      Case "D"c : result = 4
      Case "T"c : result = 4
      Case "E"c : result = 2
      Case "C"c : result = 7
      Case "g"c : If deviceType = 115 Then result = 2 ' GPL mit Probe
      Case "G"c : If deviceType = 4 Then result = 2
      Case "F"c : If deviceType = 110 Then result = 2 ' ROPCB
    End Select
    Return result
  End Function

  ''' <summary>
  ''' Returns the first label that matches both the probe index and the group, or Nothing when there
  ''' is no match or no list.
  ''' </summary>
  Public Function GetLayoutItemFor(ByVal probe As Integer, ByVal group As Integer) As RoomLayoutLabel
    If Me.m_LayoutLabels Is Nothing Then
      Return Nothing
    End If

    For Each r As RoomLayoutLabel In Me.m_LayoutLabels
      If r.ProbeIndex = probe AndAlso r.GroupID = group Then
        Return r
      End If
    Next

    Return Nothing
  End Function

  Public Sub RemoveLayoutItemFor(ByVal group As Integer)
    ' Looping over a ToArray snapshot lets Remove change the list without breaking the
    ' enumeration. Every label of the group is removed, whatever its probe index.
    For Each r As RoomLayoutLabel In Me.m_LayoutLabels.ToArray
      If r.GroupID = group Then
        Me.m_LayoutLabels.Remove(r)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Raised only by the setters for indices 0 to 6, with the index and the new value, and never by
  ''' the index 7 flag.
  ''' </summary>
  Public Event ProbeVisibleChanged As EventHandler(Of ProbeVisibleEventArgs)

#End Region

  ''' <summary>
  ''' This parameterless constructor is the form XmlSerializer needs to create the object. It
  ''' ensures RecordSettings starts non-null, while AutoDownload remains Nothing.
  ''' </summary>
  Public Sub New()
    RecordSettings = New List(Of ProbeRecordSetting)
  End Sub

End Class
