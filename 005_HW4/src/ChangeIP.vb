Imports System.Net.NetworkInformation
Imports System.Net

Public Class ChangeIP

    Private IPAddress As String
    Private MACAddress As String

    Public Sub New(ByVal MacAdr As String, ByVal IPAdr As String)

        IPAddress = IPAdr
        MACAddress = MacAdr

    End Sub

    Public Function ChangeIPAddress() As String

        Try

            ' The message joins two language-file texts with the stored IP in parentheses and a
            ' CR+LF between them.
            MsgBox(System.String.Format("{0} ({1}){2}{3}", Var.INI.ReadLanguageFile("[form.frmChangeIP]", "000008"), _
                                                                 Me.IPAddress, _
                                                                 vbCr, _
                                                                 vbLf) _
                    + Var.INI.ReadLanguageFile("[form.frmChangeIP]", "000012"))

            Return ""

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""

        End Try

    End Function

    Private Sub GetNextIP(ByRef IP As String)

        Dim Items() As String
        Dim iIpAddress(4) As Integer

        Try

            ' The text needs at least four dot-separated parts; with fewer, the index raises, is
            ' logged, and IP is left as it was. Val turns a non-numeric part into 0.
            Items = IP.Split(".")
            iIpAddress(0) = Val(Items(0))
            iIpAddress(1) = Val(Items(1))
            iIpAddress(2) = Val(Items(2))
            iIpAddress(3) = Val(Items(3))

            iIpAddress(3) += 1
            If iIpAddress(3) > 254 Then iIpAddress(3) = 1

            IP = System.String.Format("{0}.{1}.{2}.{3}", iIpAddress(0), iIpAddress(1), iIpAddress(2), iIpAddress(3))

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    Public Shared Function GetLocalHostIP() As String

        Dim LocalIP() As IPAddress

        Try

            LocalIP = Net.Dns.GetHostEntry(Net.Dns.GetHostName).AddressList

            If LocalIP.Length > 0 Then

                ' hack for avoiding of problems with Firewall
                If LocalIP(0).ToString().Length > 20 And LocalIP.Length > 1 Then Return LocalIP(1).ToString()
                Return LocalIP(0).ToString()

            Else

                Return "0.0.0.0"

            End If

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "0.0.0.0"

        End Try

    End Function


    Private Function ChangeIPAdr(ByVal Mac As String, ByVal NewIP As String) As Boolean

        Dim prs As New Process

        Try

            Dim MACAdress() As String
            ' The MAC must be colon-separated with each part being one or two hex digits. Fewer
            ' than six parts makes the indexing below raise, which returns False.
            MACAdress = Mac.Split(":")
            For Each sPart As String In MACAdress
                If Not System.Text.RegularExpressions.Regex.IsMatch(sPart, "^[0-9A-Fa-f]{1,2}$") Then Return False
            Next
            Dim parsedIP As Net.IPAddress = Nothing
            If Not Net.IPAddress.TryParse(NewIP, parsedIP) Then Return False
            Dim sCommand As String = "/set /mac=" + MACAdress(0) + MACAdress(1) + MACAdress(2) + MACAdress(3) + MACAdress(4) + MACAdress(5) + " /ip=" + NewIP
            Dim si As New ProcessStartInfo("dgdcprog.exe", sCommand)

            si.UseShellExecute = False
            si.RedirectStandardOutput = True
            si.CreateNoWindow = True
            prs.StartInfo = si
            prs.Start()
            Dim sr As System.IO.StreamReader = prs.StandardOutput
            ' Application.DoEvents keeps the form responsive while waiting for the program to
            ' exit. The output is read only after it exits.
            While prs.HasExited = False
                System.Windows.Forms.Application.DoEvents()
            End While
            Dim temp As String = sr.ReadToEnd()
            prs.Close()

            ' Success depends only on this phrase appearing in the program's output. The exit code
            ' is not checked.
            If temp.IndexOf("IP address has been changed") > -1 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False

        End Try

    End Function

    Private Function CheckIP(ByVal sIP As String) As Boolean

        Try

            Dim lIP As Long
            Dim sPART() As String
            sPART = Split(sIP, ".", -1, CompareMethod.Text)

            ' The address must have exactly four non-empty parts. CInt raises on a non-numeric
            ' part, and that is caught, so the check returns False.
            If (UBound(sPART) <> 3) Or (sPART(0) = "") Or (sPART(1) = "") Or (sPART(2) = "") Or (sPART(3) = "") Then Return False

            For lCount As Long = 0 To UBound(sPART)

                lIP = CInt(sPART(lCount))
                Select Case lCount
                    Case 0
                        If (lIP < 10) Or (lIP > 255) Then Return False
                        sPART(lCount) = lIP
                    Case 1, 2
                        If (lIP < 0) Or (lIP > 255) Then Return False
                        sPART(lCount) = lIP
                    Case 3
                        If (lIP < 1) Or (lIP > 255) Then Return False
                        sPART(lCount) = lIP
                    Case Else
                        Return False
                End Select

            Next

            sIP = Join(sPART, ".")

            Return True

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False

        End Try

    End Function

    Private Function GenerateIP() As String

        Try

            GenerateIP = ""
            Dim sIP As String = GetLocalHostIP()
            Dim eCode As Protocol.eCODE
            Dim iCnt As Integer
            Dim iTry As Integer

            If Not CheckIP(sIP) Then Return ""

            Do

                ' Each pass counts one try, but extra steps taken inside the unit scan below do
                ' not add to iTry.
                GetNextIP(sIP)
                iTry += 1

                For iCnt = 0 To UBound(IniFile.StrUnit)
                    If IniFile.StrUnit(iCnt).iUnitInterface = Protocol.eINTERFACE.ETHERNET AndAlso _
                            IniFile.StrUnit(iCnt).sUnitInterfaceAdr = sIP Then
                        GetNextIP(sIP)
                        ' Setting the counter to -1 makes Continue For resume at 0, so after a
                        ' clash the new address is checked again against every unit.
                        iCnt = -1
                        Continue For
                    End If
                Next

                Dim objPing As New System.Net.NetworkInformation.Ping()
                ' A reply within 100 ms means the address is in use and the loop goes on. No reply
                ' ends the search with that address.
                Dim objReply As PingReply = objPing.Send(sIP, 100)
                objPing.Dispose()
                If objReply.Status = IPStatus.Success Then
                    eCode = Not 0
                Else
                    eCode = Protocol.eCODE.SUCCESS
                End If
            Loop Until eCode = Protocol.eCODE.SUCCESS Or iTry = 50

            ' After 50 tries where every candidate answered, the result is empty.
            If eCode = Protocol.eCODE.SUCCESS Then
                GenerateIP = sIP
            Else
                GenerateIP = ""
            End If

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""

        End Try

    End Function

End Class
