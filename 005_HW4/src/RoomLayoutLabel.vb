' Holds the display settings of one label on a room layout: its position, the probe index and
' group it belongs to, its colour and font size, and flags for which readings and texts to show.
' Most setters compare the new value with the stored one and raise PropertyChanged only on a real
' change, so bound views refresh without redundant events. The constructors set ProbeIndex and
' GroupID first and then call Init for the shared defaults. Clone produces a field-by-field copy
' of a label.
Imports System.ComponentModel

Public Class RoomLayoutLabel
    Implements INotifyPropertyChanged, ICloneable

    ''' <summary>
    ''' Raised by NotifyPropertyChanged with the property's name as text, so the strings passed
    ''' there must match the property names exactly for binding listeners to react.
    ''' </summary>
    Event PropertyChanged(ByVal obj As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub
    Private m_X As Integer
    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal Value As Integer)
            ' The equality check stops a re-assignment of the same coordinate from raising an
            ' event; the other notifying setters repeat this pattern.
            If Value <> m_X Then
                m_X = Value
                NotifyPropertyChanged("X")
            End If
        End Set
    End Property

    Private m_Y As Integer
    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal Value As Integer)
            If Value <> m_Y Then
                m_Y = Value
                NotifyPropertyChanged("Y")
            End If
        End Set
    End Property

    Private m_ProbeIndex As Integer
    Public Property ProbeIndex() As Integer
        Get
            Return m_ProbeIndex
        End Get
        Set(ByVal Value As Integer)
            If Value <> m_ProbeIndex Then
                m_ProbeIndex = Value
                NotifyPropertyChanged("ProbeIndex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Colour is kept as a packed ARGB Integer rather than a Color, so the class holds only plain
    ''' value fields; Init fills it from Color.WhiteSmoke.ToArgb.
    ''' </summary>
    Private m_BackColor As Integer
    Public Property BackColor() As Integer
        Get
            Return m_BackColor
        End Get
        Set(ByVal Value As Integer)
            If Value <> m_BackColor Then
                m_BackColor = Value
                NotifyPropertyChanged("BackColor")
            End If
        End Set
    End Property

    Private m_BorderSize As Integer
    Public Property BorderSize() As Integer
        Get
            Return m_BorderSize
        End Get
        Set(ByVal Value As Integer)
            ' Stored without raising PropertyChanged, so a listener bound to this class is not
            ' told when the border size changes; GroupID behaves the same way.
            m_BorderSize = Value
        End Set
    End Property

    Private m_FontSize As Integer
    Public Property FontSize() As Integer
        Get
            Return m_FontSize
        End Get
        Set(ByVal Value As Integer)
            ' The value is clamped into 8..25 before the change test, so setting 30 stores 25 and
            ' setting 3 stores 8; if the clamped value equals the current one, no event is raised.
            If Value < 8 Then
                Value = 8
            End If
            If Value > 25 Then
                Value = 25
            End If
            If Value <> m_FontSize Then
                m_FontSize = Value
                NotifyPropertyChanged("FontSize")
            End If
        End Set
    End Property

    Private m_LabelDescription As String
    Public Property LabelDescription() As String
        Get
            Return m_LabelDescription
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so assigning ""
            ' while the description is still Nothing changes nothing and raises no event.
            If Value <> m_LabelDescription Then
                m_LabelDescription = Value
                NotifyPropertyChanged("LabelDescription")
            End If
        End Set
    End Property

    Private m_Visible As Boolean
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_Visible Then
                m_Visible = Value
                NotifyPropertyChanged("Visible")
            End If
        End Set
    End Property

    Private m_ShowHumi As Boolean
    Public Property ShowHumi() As Boolean
        Get
            Return m_ShowHumi
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowHumi Then
                m_ShowHumi = Value
                NotifyPropertyChanged("ShowHumi")
            End If
        End Set
    End Property
    Private m_ShowTemp As Boolean
    Public Property ShowTemp() As Boolean
        Get
            Return m_ShowTemp
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowTemp Then
                m_ShowTemp = Value
                NotifyPropertyChanged("ShowTemp")
            End If
        End Set
    End Property
    Private m_ShowCalc As Boolean
    Public Property ShowCalc() As Boolean
        Get
            Return m_ShowCalc
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowCalc Then
                m_ShowCalc = Value
                NotifyPropertyChanged("ShowCalc")
            End If
        End Set
    End Property

    Private m_ShowDescription As Boolean
    Public Property ShowDescription() As Boolean
        Get
            Return m_ShowDescription
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowDescription Then
                m_ShowDescription = Value
                NotifyPropertyChanged("ShowDescription")
            End If
        End Set
    End Property

    Private m_ShowLabelDescription As Boolean
    Public Property ShowLabelDescription() As Boolean
        Get
            Return m_ShowLabelDescription
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowLabelDescription Then
                m_ShowLabelDescription = Value
                NotifyPropertyChanged("ShowLabelDescription")
            End If
        End Set
    End Property

    Private m_ShowSerialnumber As Boolean
    Public Property ShowSerialnumber() As Boolean
        Get
            Return m_ShowSerialnumber
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ShowSerialnumber Then
                m_ShowSerialnumber = Value
                NotifyPropertyChanged("ShowSerialnumber")
            End If
        End Set
    End Property

    Private m_Fixed As Boolean
    Public Property Fixed() As Boolean
        Get
            Return m_Fixed
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_Fixed Then
                m_Fixed = Value
                NotifyPropertyChanged("Fixed")
            End If
        End Set
    End Property

    Private m_GroupId As Integer
    Public Property GroupID() As Integer
        Get
            Return m_GroupId
        End Get
        Set(ByVal Value As Integer)
            m_GroupId = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults shared by all constructors. It leaves ProbeIndex and GroupID untouched, which is
    ''' why the constructors may set them before calling it; ShowCalc, ShowLabelDescription,
    ''' ShowSerialnumber and Fixed stay False.
    ''' </summary>
    Private Sub Init()
        BackColor = Color.WhiteSmoke.ToArgb
        BorderSize = 1
        ' Going through the property applies the clamp, and because the field starts at 0 it
        ' raises FontSize; no outside handler can be attached while the constructor runs, so the
        ' event reaches nobody.
        FontSize = 8
        Visible = True
        ShowDescription = True
        ShowTemp = True
        ShowHumi = True
        X = -1
        Y = -1
    End Sub

    Public Sub New()
        Init()
    End Sub

    Public Sub New(ByVal probe As Integer)
        ProbeIndex = probe
        Init()
    End Sub

    Public Sub New(ByVal probe As Integer, ByVal group As Integer)
        ProbeIndex = probe
        GroupID = group
        Init()
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies each field, including the delegate behind PropertyChanged, so the
    ''' copy starts with the same subscribers as the original. Strings are shared but immutable, so
    ''' later assignments to one label do not change the other.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class
