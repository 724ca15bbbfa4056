''' <summary>
''' This class is just a basic timeout.
''' </summary>
Public Class Timeout

    Private Expiration As Integer

    Public Sub New(ByVal Milliseconds As Integer)
        Expiration = Environment.TickCount + Milliseconds
    End Sub

    Public ReadOnly Property Expired() As Boolean
        Get
            ' Strictly greater, so the timeout expires only after the full duration has passed.
            Return Environment.TickCount > Expiration
        End Get
    End Property

End Class
