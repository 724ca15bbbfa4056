' Plain stand-in for the USB dongle's server NetDongle.exe (and, copied under that name, the
' first-generation dongle's server gp_winserv.exe), as HW4 starts them from ND beside its INI file:
'   mono NetDongle.exe        with NETDONGLE_KIND=fg2 (default) a FlexGate2 dongle, fg1 a first-
'                             generation one: the setup line HW4's DetectUsbDongleType reads
' Then it serves the dongle (Dongle) with its loggers (Logger.Standard) on 127.0.0.1:8766 until
' the shutdown signal, or until the program that started it has ended.
Public Module Program

    Public Function Main(ByVal Args() As String) As Integer
        Dim Kind As String = If(Environment.GetEnvironmentVariable("NETDONGLE_KIND"), "fg2").ToLowerInvariant
        If IO.Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly.Location).ToLowerInvariant = "gp_winserv" Then Kind = "fg1"
        If Kind = "fg1" Then Console.WriteLine("No Interface 'FlexGate2 Dongle' found, but compatible 'Wireless Dongle'!")
        Console.WriteLine("Dongle Global Setup OK")
        Dim Server As New Dongle(AppDomain.CurrentDomain.BaseDirectory, Logger.Standard())
        Server.Start(Net.IPAddress.Loopback, Dongle.PORT)
        Console.WriteLine("NetDongle stand-in ({0}) on 127.0.0.1:{1}, loggers {2}", Kind, Dongle.PORT,
                          String.Join(", ", Server.Loggers.Select(Function(l) Format(l.Serial, "X"))))
        ' HW4 looks for a server by its process name, which a program run by Mono does not have.
        Dim Parent As String = ParentId()
        Do Until Server.Stopped.WaitOne(1000) OrElse ParentId() <> Parent
        Loop
        Return 0
    End Function

    ''' <summary>The id of the parent process (Linux /proc), "" where there is none to read.</summary>
    Private Function ParentId() As String
        If Not IO.File.Exists("/proc/self/stat") Then Return ""
        Dim Stat As String = IO.File.ReadAllText("/proc/self/stat")
        Return Stat.Substring(Stat.LastIndexOf(")"c) + 2).Split(" "c)(1)
    End Function

End Module
