''' <summary>
''' Port settings, interface types and checksums of the instrument protocol. It inherits Command
''' so that Protocol.eCODE and Command.eCode are one and the same code list: the commands of Cmd
''' return it, and the screens compare it under either name.
''' </summary>
Public Class Protocol
  Inherits Command

  ''' <summary>
  ''' The numbers are stored in the ini file (iUnitInterface) and follow IxlaVia's port types:
  ''' 0 serial port, 1 USB, 2 Ethernet, 3 serial port through the Windows API.
  ''' </summary>
  Public Enum eINTERFACE
    COM = 0
    UART = COM
    SERIAL = COM
    SERIALPORT = COM
    COM_PORT = COM
    RS232 = COM
    USB = 1
    ETHERNET = 2
    LAN = ETHERNET
    UART_API = 3
    ' frmMain registers the units of interface 4 with DalreFen and of 5 with DalreFenFG2.
    DalreFen = 4
    FlexGate2 = 5
    UDP_CLIENT = 6
    UDP_SERVER = 7
  End Enum

  Public Enum eError
    NONE = 0
  End Enum

  ''' <summary>
  ''' Result of a directory or file transfer; Success is the SUCCESS of eCODE.
  ''' </summary>
  Public Enum ComStatus
    Success = eCode.SUCCESS
  End Enum

  ''' <summary>
  ''' How an instrument is reached. Baudrate, DataBits, StopBits and Parity are kept as text, as
  ''' the ini file holds them. MasterOnly addresses the instrument on the port itself, otherwise
  ''' it is a slave on the RS485 bus behind it; Retry repeats a command once after a timeout.
  ''' </summary>
  Public Structure tsCommSettings
    Dim InterfaceType As eINTERFACE
    Dim CommPort As String
    Dim Baudrate As String
    Dim DataBits As String
    Dim StopBits As String
    Dim Parity As String
    Dim IP_Address As String
    Dim IP_Port As Integer
    Dim USB_ID As String
    Dim MasterOnly As Boolean
    Dim Retry As Boolean
  End Structure

  ''' <summary>
  ''' The Flex probe commands under their older name Protocol.Flex.
  ''' </summary>
  Public Class Flex
    Inherits Global.HW4.Flex
  End Class

  Private Const CC_POLY16 As UInteger = &HA001
  Private Const CC_POLY32 As UInteger = &HEDB88320UI

  ''' <summary>
  ''' CRC16 of the first Length bytes, as the log files carry it: LSB first with the reflected
  ''' polynomial &amp;HA001, starting at &amp;HFFFF, no final XOR.
  ''' </summary>
  Public Shared Function CRC16(ByVal Data() As Byte, ByVal Length As Integer) As Integer
    Dim Crc As UInteger = &HFFFF
    For i As Integer = 0 To Length - 1
      Crc = Crc Xor Data(i)
      For nBit As Integer = 0 To 7
        If (Crc And 1UI) = 1UI Then
          Crc = (Crc >> 1) Xor CC_POLY16
        Else
          Crc >>= 1
        End If
      Next
    Next
    Return CInt(Crc)
  End Function

  ''' <summary>
  ''' CRC32 (reflected polynomial &amp;HEDB88320, start and final XOR &amp;HFFFFFFFF) of the text in
  ''' the system code page, as eight hex digits. Event and alarm files chain it line by line.
  ''' </summary>
  Public Shared Function CRC32(ByVal Text As String) As String
    Dim Crc As UInteger = &HFFFFFFFFUI
    For Each b As Byte In System.Text.Encoding.Default.GetBytes(If(Text, ""))
      Crc = Crc Xor b
      For nBit As Integer = 0 To 7
        If (Crc And 1UI) = 1UI Then
          Crc = (Crc >> 1) Xor CC_POLY32
        Else
          Crc >>= 1
        End If
      Next
    Next
    Return (Crc Xor &HFFFFFFFFUI).ToString("X8")
  End Function

End Class
