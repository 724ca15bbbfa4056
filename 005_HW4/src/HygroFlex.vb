Imports IxlaVia

''' <summary>
''' A HygroFlex transmitter on the binary HygroLog protocol, addressed like the other
''' HygroLogBase instruments. Its probes report serial number and version as in Flex.
''' </summary>
Public Class HygroFlex
  Inherits HygroLogBase

  Private Const READ_STATUS As Byte = 3

  Public Structure tsProbeStatus
    Dim SerialNumber As String
    Dim Version As String
  End Structure

  ''' <summary>
  ''' Serial number (10 bytes) and version (8 bytes) of probe Probe (0..3), which the command
  ''' takes as its sub-code.
  ''' </summary>
  Public Function ReadProbeStatus(ByVal Probe As Integer, ByRef Status As tsProbeStatus) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As BinaryProtocol.eCODE = Read(READ_STATUS, CByte(Probe), Answer, 1000)
      If Result = BinaryProtocol.eCODE.SUCCESS Then
        Status.SerialNumber = ByteToString(Answer.Data, 0, 10).TrimEnd
        Status.Version = ByteToString(Answer.Data, 10, 8).TrimEnd
      End If
      Return CType(Result, eCode)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

End Class
