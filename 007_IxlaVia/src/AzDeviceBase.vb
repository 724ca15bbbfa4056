''' <summary>
''' Base class of environmental devices.
''' </summary>
''' <remarks></remarks>
Public Class AzDeviceBase

    Private _Comport As Integer
    ''' <summary>
    ''' Gets or sets the comport.
    ''' </summary>
    ''' <value>The comport.</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Comport() As Integer
        Get
            Return _Comport
        End Get
        Set(ByVal value As Integer)
            _Comport = value
        End Set
    End Property
    ''' <summary>
    ''' Derived classes set this before any transfer; it is sent as "&lt;baud&gt;,n,8,1".
    ''' </summary>
    Protected _Baudrate As String

    ''' <summary>
    ''' Cals the humi adjustment.
    ''' Abweichung= HI - Referenzfeuchte * Delay Time * 0.38;
    ''' </summary>
    ''' <param name="refValue">The ref value.</param>
    ''' <param name="delayTime">The delay time.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function AdjustHumi(ByVal refValue As Single, ByVal delayTime As Integer) As Boolean
        Dim bRet As Boolean
        Dim command(4) As Byte
        Try
            ' The reference is sent in tenths as two bytes, high byte first, on little-endian
            ' hosts. For example, 45.5 gives 455 = &H01C7, sent as 01 C7. Higher bits are dropped.
            ' A delayTime above 255 raises OverflowException, and the method returns False.
            Dim tByteAr() As Byte = System.BitConverter.GetBytes(CInt(refValue * 10))
            command(0) = &H4C
            command(1) = tByteAr(1)
            command(2) = tByteAr(0)
            command(3) = delayTime
            ' The checksum covers the first four bytes and goes last.
            command(4) = CalcLrc(command, 4)
            Dim answer() As Byte = Tranceive(command, 5)
            If answer IsNot Nothing AndAlso answer.Length > 0 AndAlso answer(0) = &H4C Then
                bRet = True
            End If
        Catch ex As System.OverflowException
            bRet = False
        End Try
        Return bRet
    End Function

#Region "Communication(low level)"
    ''' <summary>
    ''' Tranceives the specified transmit data.
    ''' </summary>
    ''' <param name="transmitData">The transmit data.</param>
    ''' <param name="responseLength">Length of the response.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function Tranceive(ByVal transmitData() As Byte, ByVal responseLength As Integer) As Byte()
        Dim iSession As Integer

        Try
            ' The port is opened and closed on each call, so every exchange is independent. A
            ' session number of 0 or less means the open failed.
            iSession = Communication.Open(Communication.ePortType.COM, CStr(Comport), 0)
            If iSession > 0 Then
                Communication.Config(iSession, _Baudrate & ",n,8,1")
                Communication.Write(iSession, transmitData)
                If responseLength > 0 Then
                    Dim responseArray(responseLength - 1) As Byte
                    Dim bRead As Integer = Communication.Read(iSession, responseArray, 1000)
                    ' A reply is accepted only when exactly responseLength bytes arrive within
                    ' 1000 ms and the last byte matches the checksum of the bytes before it.
                    ' Otherwise Nothing is returned.
                    If bRead = responseLength Then
                        If CalcLrc(responseArray, bRead - 1) = responseArray(bRead - 1) Then
                            Return responseArray
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            Return Nothing

        Finally
            ' Runs on every path, including the early Return, so the port is always released.
            If iSession > 0 Then
                Communication.Close(iSession)
            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Calculates the lrc.
    ''' </summary>
    ''' <param name="data">The data.</param>
    ''' <param name="length">The length.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function CalcLrc(ByVal data() As Byte, ByVal length As Integer) As Byte
        Return CalcLrc(0, data, length)
    End Function

    ''' <summary>
    ''' Calculates the lrc.
    ''' </summary>
    ''' <param name="offset">The offset.</param>
    ''' <param name="data">The data.</param>
    ''' <param name="length">The length.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function CalcLrc(ByVal offset As Integer, ByVal data() As Byte, ByVal length As Integer) As Byte
        Dim checksum As Integer
        ' The offset seeds the sum. The result makes all bytes plus the checksum add to 0 mod 256.
        ' For example, bytes 01 02 sum to 3, giving 253 (&HFD), and 3 + 253 = 256. VB evaluates
        ' the subtraction before And.
        checksum = offset
        For i As Integer = 0 To length - 1
            checksum += data(i)
        Next
        checksum = checksum And &HFF
        Return 256 - checksum And &HFF
    End Function
#End Region
End Class
