' Part of the alarm configuration control: a handler that shows the relay settings group only
' while the relay switch is checked, and two small nested data holders. One is a read-only name
' and integer pair fixed at construction; the other is a relay entry whose display text joins
' device name, serial and a one-based relay number.
Imports HW4.Alarm

Partial Public Class uCtrlAlarmConfig
    Inherits System.Windows.Forms.UserControl

    Private Sub uxSwitchRelais_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxSwitchRelais.CheckedChanged
        ' Hiding the group also hides the controls inside it, so relay settings can only be edited
        ' while the switch is on.
        uxRelaisGroup.Visible = uxSwitchRelais.Checked
    End Sub

    Class NameValueClass
        Private myName As String, myValue As Integer
        Sub New(ByVal Name As String, ByVal Value As Integer)
            myName = Name
            myValue = Value
        End Sub
        ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ReadOnly Property Value() As Integer
            Get
                Return myValue
            End Get
        End Property
    End Class

    Private Class RelaisItem

        Private _DeviceName As String
        Private _RelaisNumber As Integer
        Private _Serial As String
        Private _Selected As Boolean

        Public Property DeviceName() As String
            Get
                Return Me._DeviceName
            End Get
            Set(ByVal value As String)
                Me._DeviceName = value
            End Set
        End Property

        Public Property RelaisNumber() As Integer
            Get
                Return Me._RelaisNumber
            End Get
            Set(ByVal value As Integer)
                Me._RelaisNumber = value
            End Set
        End Property

        Public Property Serial() As String
            Get
                Return Me._Serial
            End Get
            Set(ByVal value As String)
                Me._Serial = value
            End Set
        End Property

        Public Property Selected() As Boolean
            Get
                Return Me._Selected
            End Get
            Set(ByVal value As Boolean)
                Me._Selected = value
            End Set
        End Property

        ''' <summary>
        ''' RelaisNumber is zero-based and is shown one higher: device Pump, serial 7 and relay 0
        ''' display as "Pump (7) ", then the translated relay label, then " 1".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.DeviceName & " (" & Me.Serial & ") " & LNG("$305Relais") & " " & (Me.RelaisNumber + 1)
        End Function

        ''' <summary>
        ''' Selected is not set here and starts as False.
        ''' </summary>
        Public Sub New(ByVal deviceName As String, ByVal serial As String, ByVal relaisNumber As Integer)
            Me.DeviceName = deviceName
            Me.Serial = serial
            Me.RelaisNumber = relaisNumber
        End Sub
    End Class
End Class
