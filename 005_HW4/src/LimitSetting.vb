''' <summary>
''' Holds one optional lower and one optional upper threshold, each paired with a flag that says
''' whether it applies. The four properties store values as given, with no check, so nothing keeps
''' LowValue below HighValue. ReportOptions keeps these objects in a dictionary keyed by string and
''' saves them as text.
''' </summary>
Public Class LimitSetting
    Private _LowActive As Boolean
    Public Property LowActive() As Boolean
        Get
            Return _LowActive
        End Get
        Set(ByVal value As Boolean)
            _LowActive = value
        End Set
    End Property

    Private _LowValue As Single
    Public Property LowValue() As Single
        Get
            Return _LowValue
        End Get
        Set(ByVal value As Single)
            _LowValue = value
        End Set
    End Property

    Private _HighActive As Boolean
    Public Property HighActive() As Boolean
        Get
            Return _HighActive
        End Get
        Set(ByVal value As Boolean)
            _HighActive = value
        End Set
    End Property

    Private _HighValue As Single
    Public Property HighValue() As Single
        Get
            Return _HighValue
        End Get
        Set(ByVal value As Single)
            _HighValue = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class
