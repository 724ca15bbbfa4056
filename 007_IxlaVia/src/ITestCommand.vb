''' <summary>
''' Contract for a device test; callers cannot set TestDelay.
''' </summary>
Public Interface ITestCommand

    Property TestNumber() As Integer
    ReadOnly Property TestDelay() As Integer
    Property Parameter() As String
    ''' <summary>
    ''' Contains result string from the test
    ''' </summary>
    ''' <remarks>
    ''' (0) = Measured value in device units
    ''' (1) = Measured value in Physical unit
    ''' (n) = additional info about the result
    ''' </remarks>
    Property Result() As String()

End Interface
