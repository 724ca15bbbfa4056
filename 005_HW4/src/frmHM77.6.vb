' Holds small read-only wrappers nested in the form that pair a text name with an HM77Properties
' enum value. Interval carries an eInterval and IntervalC carries an eCleanInterval, each fixed
' when the object is constructed.
Imports IxlaVia.HM77
Partial Public Class frmHM77
    Inherits MyBaseForm

    Partial Private Class Endstufe
        ''' <summary>
        ''' Exposes the stored eEndstufe value read-only; no setter is offered here.
        ''' </summary>
        Public ReadOnly Property Value() As HM77Properties.eEndstufe
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class Interval
        Private myName As String
        Private myValue As HM77Properties.eInterval
        ''' <summary>
        ''' Both fields are assigned only here, so an instance never changes after creation; Name is
        ''' stored as given, including Nothing.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal Value As HM77Properties.eInterval)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HM77Properties.eInterval
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class IntervalC
        Private myName As String
        Private myValue As HM77Properties.eCleanInterval
        ''' <summary>
        ''' Follows the same pattern as Interval but is typed to eCleanInterval, so an eInterval
        ''' value cannot be stored in it.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal Value As HM77Properties.eCleanInterval)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HM77Properties.eCleanInterval
            Get
                Return myValue
            End Get
        End Property
    End Class

End Class
