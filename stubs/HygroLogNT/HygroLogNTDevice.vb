' Stand-in for a HygroLog NT instrument (not to be had here): a TCP server that answers the binary
' HygroLog protocol as IxlaVia.BinaryProtocol frames it (STX, ID, address, command, code, length
' word, data, CRC16 over ID .. data; a slave request starts with "|"). It answers as the
' instrument on the port (address 255) or at its own bus address, with fixed identity and values:
' identification, properties with status, current values, an empty directory; any other command
' is acknowledged without data. Start: mono HygroLogNTDevice.exe [port] (default 2101), then
' search 127.0.0.1 in HW4 (Geräte > IP Adresse durchsuchen).
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module HygroLogNTDevice

  Private Const STX As Byte = &H2
  Private Const SERIAL As String = "0061234567"
  Private Const NAME As String = "HygroLog NT2"
  Private Const ID As Char = "L"c
  Private Const TYPE_CODE As Byte = 2
  Private Const OWN_ADDRESS As Byte = 1

  Sub Main(ByVal Args() As String)
    Dim Port As Integer = 2101
    If Args.Length > 0 Then Port = CInt(Args(0))
    Dim Listener As New TcpListener(IPAddress.Loopback, Port)
    Listener.Start()
    Console.WriteLine("HygroLog NT stand-in on 127.0.0.1:" & Port)
    Do
      Using Client As TcpClient = Listener.AcceptTcpClient()
        Try
          Serve(Client.GetStream())
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is SocketException
          ' the program closed the connection
        End Try
      End Using
    Loop
  End Sub

  Private Sub Serve(ByVal Stream As NetworkStream)
    Do
      Dim b As Integer = Stream.ReadByte()
      If b < 0 Then Exit Do
      If b <> STX Then Continue Do
      Dim Header() As Byte = ReadBytes(Stream, 6)
      Dim Length As Integer = Header(4) + Header(5) * 256
      Dim Rest() As Byte = ReadBytes(Stream, Length + 2)
      Dim Frame(5 + Length) As Byte
      Array.Copy(Header, Frame, 6)
      Array.Copy(Rest, 0, Frame, 6, Length)
      If CRC16(Frame, 0, Frame.Length) <> Rest(Length) + Rest(Length + 1) * 256 Then Continue Do
      Dim Address As Byte = Header(1)
      If Address <> 255 AndAlso Address <> OWN_ADDRESS Then Continue Do
      Dim Command As Byte = Header(2)
      Dim Data() As Byte = Answer(Command, Header(3))
      If Command = 22 Then
        ' the directory is empty: only its end marker
        Send(Stream, 142, New Byte() {})
      Else
        Send(Stream, Command, Data)
      End If
    Loop
  End Sub

  Private Function Answer(ByVal Command As Byte, ByVal Param As Byte) As Byte()
    Select Case Command
      Case 1 ' identification: serial 0..9, ID 10, type 11, name 12..26
        Dim Data(26) As Byte
        Put(SERIAL, Data, 0) : Data(10) = CByte(AscW(ID)) : Data(11) = TYPE_CODE : Put(NAME, Data, 12)
        Return Data
      Case 11 ' properties (896 bytes) followed by the status (246 bytes)
        Dim Data(896 + 245) As Byte
        Put("Stand-in", Data, 220)
        Put(SERIAL, Data, 896) : Data(906) = CByte(AscW(ID)) : Data(907) = TYPE_CODE
        Put(NAME, Data, 908) : Put("V1.0", Data, 923)
        Dim Seconds As UInteger = CUInt((Date.Now - New Date(1980, 1, 1)).TotalSeconds)
        Array.Copy(BitConverter.GetBytes(Seconds), 0, Data, 929, 4)
        Data(896 + 59) = OWN_ADDRESS
        Return Data
      Case 2 ' current values: probe 0 holds 45 %rh and 22.5 °C, the others no probe
        Dim Data(8 * 61 + 6) As Byte
        For p As Integer = 0 To 7
          Dim o As Integer = p * 61
          Data(o) = If(p = 0, CByte(0), CByte(6))
          Data(o + 14) = If(p = 0, CByte(0), CByte(3)) : Data(o + 15) = Data(o + 14) : Data(o + 16) = 3
          Put("%rh", Data, o + 21) : Put("°C", Data, o + 27)
          Put("Probe " & (p + 1), Data, o + 39)
        Next
        Array.Copy(BitConverter.GetBytes(45.0F), 0, Data, 2, 4)
        Array.Copy(BitConverter.GetBytes(22.5F), 0, Data, 6, 4)
        Put("0012345678", Data, 51)
        Array.Copy(BitConverter.GetBytes(3.6F), 0, Data, 8 * 61 + 3, 4)
        Return Data
      Case Else
        Return New Byte() {}
    End Select
  End Function

  Private Sub Send(ByVal Stream As NetworkStream, ByVal Command As Byte, ByVal Data() As Byte)
    Dim Frame As New List(Of Byte) From {STX, CByte(AscW(ID)), OWN_ADDRESS, Command, 0, CByte(Data.Length And &HFF), CByte(Data.Length >> 8)}
    Frame.AddRange(Data)
    Dim Buffer() As Byte = Frame.ToArray
    Dim Crc As Integer = CRC16(Buffer, 1, Buffer.Length - 1)
    Frame.Add(CByte(Crc And &HFF))
    Frame.Add(CByte(Crc >> 8))
    Stream.Write(Frame.ToArray, 0, Frame.Count)
  End Sub

  Private Function ReadBytes(ByVal Stream As NetworkStream, ByVal Count As Integer) As Byte()
    Dim Data(Count - 1) As Byte
    Dim Done As Integer = 0
    While Done < Count
      Dim n As Integer = Stream.Read(Data, Done, Count - Done)
      If n <= 0 Then Throw New IO.IOException("closed")
      Done += n
    End While
    Return Data
  End Function

  Private Sub Put(ByVal Text As String, ByVal Data() As Byte, ByVal Index As Integer)
    Dim Bytes() As Byte = Encoding.GetEncoding("iso-8859-1").GetBytes(Text)
    Array.Copy(Bytes, 0, Data, Index, Bytes.Length)
  End Sub

  Private Function CRC16(ByVal Data() As Byte, ByVal Start As Integer, ByVal Count As Integer) As Integer
    Dim Crc As Integer = &HFFFF
    For i As Integer = Start To Start + Count - 1
      Crc = Crc Xor Data(i)
      For b As Integer = 0 To 7
        If (Crc And 1) = 1 Then Crc = (Crc >> 1) Xor &HA001 Else Crc >>= 1
      Next
    Next
    Return Crc
  End Function

End Module
