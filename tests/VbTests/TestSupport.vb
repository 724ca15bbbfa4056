Imports System.IO
Imports HW4

''' <summary>What the tests of 005 share: the program's settings and a control of a form by name.</summary>
Friend Module TestSupport

    ''' <summary>
    ''' The program's settings and language from HW4.INI and language/ beside HW4.exe, as HW4.exe
    ''' reads them. IniFile finds its folder by Application.StartupPath, the test host's folder
    ''' here, so it is pointed at the output folder.
    ''' </summary>
    Friend Sub LoadSettings()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        If Var.AppDirectory <> Folder Then
            Var.AppDirectory = Folder : Var.MyFolder = Folder : Var.CurrentDirectory = Folder
            Var.INI.IniFilePath = Folder
            Var.INI.ReadIniFile()
            Var.INI.ReadLanguageFileFromDisk()
        End If
    End Sub

    ''' <summary>The control Name of a form (the designer's fields are Friend to HW4).</summary>
    Friend Function C(Of T As Control)(ByVal F As Control, ByVal Name As String) As T
        Return CType(F.Controls.Find(Name, True).First, T)
    End Function

End Module
