Imports IxlaVia

''' <summary>
''' A HygroStat on the binary HygroLog protocol, addressed like the other HygroLogBase
''' instruments. Its configuration is the IM config block of Cmd.ReadHygroStat.
''' </summary>
Public Class HygroStat
  Inherits HygroLogBase

  Private Const READ_IM_CONFIG As Byte = 64

  ''' <summary>The part of the IM configuration (frmHygroStat.tsIM_Config) that this class hands on.</summary>
  Public Structure tsIM_Config
    Dim Probe As tsIM_Probe
  End Structure

  Public Structure tsIM_Probe
    Dim SNR As Integer
  End Structure

  Public Function ReadProperties(ByRef Config As tsIM_Config) As eCode
    Try
      Dim Answer As BinaryProtocol.tsProtocol
      Dim Result As BinaryProtocol.eCODE = Read(READ_IM_CONFIG, 0, Answer, 2000)
      If Result = BinaryProtocol.eCODE.SUCCESS Then
        Dim Full As frmHygroStat.tsIM_Config = DirectCast(Cmd.DecodeBlock(Answer.Data, 0, GetType(frmHygroStat.tsIM_Config)), frmHygroStat.tsIM_Config)
        Config.Probe.SNR = Full.Probe.SNR
      End If
      Return CType(Result, eCode)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return eCode.UNKNOWN_ERROR
    End Try
  End Function

End Class
