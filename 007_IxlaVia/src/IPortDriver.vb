''' <summary>
''' Contract for a port driver that opens with a wait time, takes a configuration string, writes
''' byte arrays and reads into a ByRef buffer within a timeout.
''' </summary>
Friend Interface IPortDriver
    Property Handle() As Integer

    ReadOnly Property Address() As String
    ReadOnly Property IsOpen() As Boolean
    ReadOnly Property Port() As Communication.ePortType

    Function Open(ByVal WaitTime As Integer) As Communication.eOpenResult
    Function Read(ByVal Length As Integer, ByRef Data() As Byte, ByVal Timeout As Integer) As Integer
    Sub Close()
    Sub Write(ByRef Data() As Byte)
    Sub SetConfig(ByVal ConfigString As String)
End Interface
