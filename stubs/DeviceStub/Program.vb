' Plain stand-in for a measuring instrument, started from the command line:
'   mono DeviceStub.exe [port] [kind] [type]   port 2101 by default, kind "hc2" (HygroClip 2 probe)
'   kind "hp23" is an HP23 hand-held with two probes, kind "nt" a HygroLog NT logger (binary protocol).
'   Binary too: "flex" a HygroFlex, "digi" a digital interface, "stat" a HygroStat, "alarm" an alarm card.
'   Kinds "lowdp", "hl20", "hf5", "hm77" and "hygrolab" are the other ASCII families (Families.vb),
'   "pf4", "awd", "crp", "crp1" and "awtherm" those of Transmitter and AwThermInstrument,
'   "azhl" an AZHL logger (AzhlInstrument, HL1 protocol; type 1 a TL1);
'   type another type of the kind's family (e.g. hl20 121 for an HL21, hf5 22 for an HP22, pf4 55);
'   nt with a type is a HygroLog NT2 (unit ID K) with that type code.
' It listens on 127.0.0.1 until it is ended (Ctrl+C).
Public Module Program

    Public Function Main(ByVal Args() As String) As Integer
        Dim Port As Integer = 2101
        Dim Kind As String = "hc2"
        If Args.Length > 0 AndAlso Not Integer.TryParse(Args(0), Port) Then
            Console.Error.WriteLine("usage: DeviceStub.exe [port] [kind] [type]   (port 2101, kind hc2, hp23, lowdp, hl20, hf5, hm77, hygrolab, pf4, awd, crp, crp1, awtherm, azhl, nt, flex, digi, stat or alarm, hc2 by default)")
            Return 1
        End If
        If Args.Length > 1 Then Kind = Args(1)
        Dim Logger As BinaryInstrument = BinaryInstrument.OfKind(Kind, If(Args.Length > 2, CInt(Val(Args(2))), 0))
        If Logger IsNot Nothing Then
            Dim NtStub As New Server(Logger)
            NtStub.Start(Port)
            Console.WriteLine("Device stand-in '{0}' (unit ID {1}, address {2}, serial {3}) on 127.0.0.1:{4}",
                              Kind, Logger.ID, Logger.Address, Logger.SerialNumber, NtStub.Port)
            Console.WriteLine("Ctrl+C ends it.")
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Return 0
        End If
        Dim Device As Instrument
        Try
            Dim KindType As Integer = If(Args.Length > 2, CInt(Val(Args(2))), 0)
            Device = If(Transmitter.Make(Kind, KindType), If(KindType > 0, New Instrument(Kind, KindType), New Instrument(Kind)))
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
