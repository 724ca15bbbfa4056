''' <summary>
''' This class is just a basic timeout.
''' </summary>
Public Class Timeout

    Private Expiration As Integer

    Public Sub New(ByVal Milliseconds As Integer)
        Expiration = Wrap(CLng(Environment.TickCount) + Milliseconds)
    End Sub

    ''' <summary>
    ''' Keeps only the low 32 bits and reads them as signed, so sums and differences of tick counts
    ''' wrap like Int32 arithmetic.
    ''' </summary>
    Private Shared Function Wrap(ByVal Value As Long) As Integer
        Value = Value And &HFFFFFFFFL
        If Value > Integer.MaxValue Then Value -= &H100000000L
        Return CInt(Value)
    End Function

    Public ReadOnly Property Expired() As Boolean
        Get
            ' A signed difference stays correct across TickCount rollover.
            Return Wrap(CLng(Environment.TickCount) - Expiration) > 0
        End Get
    End Property

End Class
