' Sends framed ASCII commands to the device over a Communication port and turns the outcome into
' an eCODE. Read and Write build a frame of the form "{Aw<code>[;data]}" followed by a carriage
' return from a property object. Each then hands the frame to Tranceive and accepts any reply
' longer than six characters that echoes the frame's first five characters. Tranceive opens the
' port from PortType and PortAddress, configures it, writes, reads and closes it again, so no
' connection survives between calls and a changed port setting applies to the next transaction.
Imports IxlaVia.AsciiProtocol

Namespace AwTherm
  Public Class AwTherm

#Region "Settings"
    Private m_PortType As Communication.ePortType
    <System.ComponentModel.Category("Settings")>
    Public Property PortType As Communication.ePortType
      Get
        Return m_PortType
      End Get
      Set(value As Communication.ePortType)
        m_PortType = value
      End Set
    End Property

    Private m_PortAddress As String
    <System.ComponentModel.Category("Settings")>
    Public Property PortAddress As String
      Get
        Return m_PortAddress
      End Get
      Set(value As String)
        m_PortAddress = value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
      m_PortType = Communication.ePortType.COM
      m_PortAddress = "1"
    End Sub

    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String)
      MyBase.New()
      m_PortType = Port
      m_PortAddress = PortAddress
    End Sub

#End Region


    Public Function Read(ByRef readObj As IReadProperty) As eCODE

      Try
        ' ReadCommand is reached through Object, so it is resolved late-bound at run time. Any
        ' object with a public ReadCommand works, even one that does not map it to the interface;
        ' a code of "01" gives "{Aw01}" plus a carriage return.
        Dim cmd As String = String.Format("{{Aw{0}}}{1}", CObj(readObj).ReadCommand, vbCr)
        Dim result As String = Tranceive(cmd, 800)
        If Not String.IsNullOrEmpty(result) Then
          ' With the frame "{Aw01}", the five-character prefix is "{Aw01".
          If result.Length > 6 AndAlso result.StartsWith(cmd.Substring(0, 5)) Then 'The message is a reply
            Dim data As String = result.Substring(6)
            ' This skips a six-character header and drops the final two characters. A 12-character
            ' reply therefore passes characters 6 to 9 to SetData.
            data = data.Substring(0, data.Length - 2)
            readObj.SetData(data)
            Return eCODE.SUCCESS
          Else
            Return eCODE.DATA_ERROR
          End If
        Else
          Return eCODE.TIMEOUT_ERROR
        End If

      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Return eCODE.EXCEPTION_ERROR
      End Try
    End Function

    Public Function Write(ByRef writeObj As IWriteProperty) As eCODE

      Try
        Dim writeCmd As String = writeObj.WriteCommand(0)
        Dim writeData As String
        writeData = writeObj.GetData()(0)
        ' Only the first command and the first data string are sent. An empty payload omits the
        ' semicolon, so code "11" with "" becomes "{Aw11}".
        Dim cmd As String = String.Format("{{Aw{0}{1}{2}}}{3}", writeCmd, IIf(Not String.IsNullOrEmpty(writeData), ";", ""), writeData, vbCr)

        Dim result As String = Tranceive(cmd, 800)
        If Not String.IsNullOrEmpty(result) Then
          If result.Length > 6 AndAlso result.StartsWith(cmd.Substring(0, 5)) Then 'The message is a reply
            Return eCODE.SUCCESS
          Else
            Return eCODE.DATA_ERROR
          End If
        Else
          Return eCODE.TIMEOUT_ERROR
        End If

      Catch ex As Exception
        Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        Return eCODE.EXCEPTION_ERROR
      End Try

    End Function

    Private Function Tranceive(ByVal cmd As String, ByVal timeout As Integer) As String
      Dim handle As Integer = -1
      Try
        ' A handle of zero or less counts as failure. It becomes Nothing, which Read and Write
        ' report as TIMEOUT_ERROR.
        handle = Communication.Open(m_PortType, m_PortAddress, 50)
        If handle > 0 Then
          Communication.Config(handle, "19200,n,8,1")

          Dim bytArray As Byte() = System.Text.Encoding.UTF8.GetBytes(cmd)
          Communication.Write(handle, bytArray)

          Return Communication.ReadString(handle, CChar(vbCr), timeout)
        Else
          Return Nothing
        End If

      Catch ex As Exception
        ' Exceptions here are swallowed, so callers see TIMEOUT_ERROR rather than EXCEPTION_ERROR.
        Return Nothing
      Finally
        ' The handle is closed on every exit path once the open has succeeded.
        If handle > 0 Then Communication.Close(handle)
      End Try
    End Function

  End Class
End Namespace
