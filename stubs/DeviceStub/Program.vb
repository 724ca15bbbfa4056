' Plain stand-in for a measuring instrument, started from the command line:
'   mono DeviceStub.exe [port] [kind]      port 2101 by default, kind "hc2" (HygroClip 2 probe)
'   kind "lowdp" is a low dew point probe (as hc2, ID f), "hp23" an HP23 hand-held with two probes, kind "nt" a HygroLog NT logger (binary protocol).
' It listens on 127.0.0.1 until it is ended (Ctrl+C).
Public Module Program

    Public Function Main(ByVal Args() As String) As Integer
        Dim Port As Integer = 2101
        Dim Kind As String = "hc2"
        If Args.Length > 0 AndAlso Not Integer.TryParse(Args(0), Port) Then
            Console.Error.WriteLine("usage: DeviceStub.exe [port] [kind]   (port 2101, kind hc2, lowdp, hp23 or nt, hc2 by default)")
            Return 1
        End If
        If Args.Length > 1 Then Kind = Args(1)
        If Kind.ToLowerInvariant = "nt" Then
            Dim Logger As New NtInstrument()
            Dim NtStub As New Server(Logger)
            NtStub.Start(Port)
            Console.WriteLine("Device stand-in 'nt' (unit ID {0}, address {1}, serial {2}) on 127.0.0.1:{3}",
                              Logger.ID, Logger.Address, Logger.SerialNumber, NtStub.Port)
            Console.WriteLine("Ctrl+C ends it.")
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Return 0
        End If
        Dim Device As Instrument
        Try
            Device = New Instrument(Kind)
        Catch ex As ArgumentException
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Dim Stub As New Server(Device)
        Stub.Start(Port)
        Console.WriteLine("Device stand-in '{0}' (unit ID {1}, address {2:00}, serial {3}) on 127.0.0.1:{4}",
                          Kind, Device.ID, Device.Address, Device.SerialNumber, Stub.Port)
        Console.WriteLine("Ctrl+C ends it.")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

End Module
