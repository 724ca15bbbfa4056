Imports System.Reflection
Imports System.Reflection.Emit
Imports Microsoft.Win32
Imports HW4

''' <summary>
''' HW4 as an OPC server on the SLIK-DA stand-in (stubs/SlikDa): frmOPC.RegisterOPC with -regserver
''' or -unregserver on the command line registers or unregisters the server and ends the process.
''' It runs in a process of its own, as HW4 does: a small program written here starts behind the
''' licence where frmMain.New does with the OPC option on (New frmOPC, RegisterOPC). The toolkit
''' check finds the files that the stand-in's build puts below OPC/ of the output folder, with
''' WINDIR and CommonProgramFiles pointing there as the README says.
''' </summary>
Public Class OpcServerTests

    Private Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Writes RegisterOPC.exe beside HW4.exe. Its Main does what frmMain.New does with the OPC option
    ''' on: If frmOPC.CheckOPCTools() Then New frmOPC(Nothing).RegisterOPC().
    ''' </summary>
    Private Shared Sub WriteProgram()
        Dim Builder As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("RegisterOPC"), AssemblyBuilderAccess.Save, Folder)
        Dim Program As TypeBuilder = Builder.DefineDynamicModule("RegisterOPC", "RegisterOPC.exe").DefineType("Program")
        Dim Main As MethodBuilder = Program.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static)
        Dim IL As ILGenerator = Main.GetILGenerator()
        Dim NoTools As Label = IL.DefineLabel()
        IL.Emit(OpCodes.Call, GetType(frmOPC).GetMethod("CheckOPCTools"))
        IL.Emit(OpCodes.Brfalse, NoTools)
        IL.Emit(OpCodes.Ldnull)
        IL.Emit(OpCodes.Newobj, GetType(frmOPC).GetConstructor({GetType(Alarm)}))
        IL.Emit(OpCodes.Callvirt, GetType(frmOPC).GetMethod("RegisterOPC"))
        IL.MarkLabel(NoTools)
        IL.Emit(OpCodes.Ret)
        Program.CreateType()
        Builder.SetEntryPoint(Main)
        Builder.Save("RegisterOPC.exe")
    End Sub

    Private Shared Function Run(ByVal Argument As String) As Integer
        Dim Info As New ProcessStartInfo("mono", "RegisterOPC.exe " & Argument) With {.WorkingDirectory = Folder, .UseShellExecute = False}
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Info.EnvironmentVariables("WINDIR") = IO.Path.Combine(Folder, "OPC")
        Info.EnvironmentVariables("CommonProgramFiles") = IO.Path.Combine(Folder, "OPC")
        Using Child As Process = Process.Start(Info)
            If Not Child.WaitForExit(60000) Then Child.Kill()
            Child.WaitForExit()
            Return Child.ExitCode
        End Using
    End Function

    Private Shared Function KeyValue(ByVal Path As String, ByVal Name As String) As Object
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(Path)
            Return If(Key Is Nothing, Nothing, Key.GetValue(Name))
        End Using
    End Function

    <Fact>
    Public Sub RegserverWritesTheServersKeysAndUnregserverRemovesThem()
        Dim ProgID, CLSID As String
        Using OPC As New frmOPC(Nothing)
            Dim Server = CType(GetType(frmOPC).GetProperty("SlikServer1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(OPC), NDI.SLIKDA.Interop.SLIKServer)
            ProgID = Server.ProgID
            CLSID = Server.CLSID
        End Using
        Dim ProgIDKey As String = "Software\Classes\" & ProgID
        Dim CLSIDKey As String = "Software\Classes\CLSID\" & CLSID
        Registry.CurrentUser.DeleteSubKeyTree(ProgIDKey, False)
        Registry.CurrentUser.DeleteSubKeyTree(CLSIDKey, False)
        WriteProgram()
        Try
            Assert.Equal(0, Run("-regserver"))
            Assert.Equal(CLSID, KeyValue(ProgIDKey & "\CLSID", ""))
            Assert.Equal(ProgID, KeyValue(CLSIDKey & "\ProgID", ""))

            Assert.Equal(0, Run("-unregserver"))
            Assert.Null(KeyValue(ProgIDKey & "\CLSID", ""))
            Assert.Null(KeyValue(CLSIDKey & "\ProgID", ""))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(ProgIDKey, False)
            Registry.CurrentUser.DeleteSubKeyTree(CLSIDKey, False)
            IO.File.Delete(IO.Path.Combine(Folder, "RegisterOPC.exe"))
        End Try
    End Sub

End Class
