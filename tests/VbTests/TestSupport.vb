Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports HW4

''' <summary>What the tests of 005 share: the program's settings, a control of a form by name, the main form and a unit.</summary>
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

    ''' <summary>Runs the form's read on the stand-in to its end.</summary>
    Friend Sub AwaitRead(ByVal Dlg As MyBaseForm)
        Dim Until As Date = Date.Now.AddSeconds(20)
        Do While Dlg.CommunicationStatus = MyBaseForm.eStatus.InProgress AndAlso Date.Now < Until
            Application.DoEvents()
        Loop
        Assert.Equal(MyBaseForm.eStatus.Success, Dlg.CommunicationStatus)
    End Sub

    ''' <summary>
    ''' A logger dialog's download as its button runs it after the file dialog: its worker writes
    ''' File (an XLS), the viewer it opens is closed, and the file is read as the viewer reads it.
    ''' </summary>
    Friend Function Downloaded(ByVal Dlg As Form, ByVal File As String) As frmViewData2.LogFile
        Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dlg.GetType.GetField("DownloadFileName", Flags).SetValue(Dlg, File)
        Dim Worker = CType(Dlg.GetType.GetProperty("DownloadWorker", Flags).GetValue(Dlg), ComponentModel.BackgroundWorker)
        Worker.RunWorkerAsync()
        Dim Until As Date = Date.Now.AddSeconds(20)
        Do While (Worker.IsBusy OrElse Not IO.File.Exists(File)) AndAlso Date.Now < Until
            Application.DoEvents()
        Loop
        For Each Viewer In Application.OpenForms.OfType(Of frmViewData2).ToList
            Viewer.Close()
        Next

        Dim Result = frmViewData2.OpenXLSCSVFile(File)
        Assert.True(Result.OpenOkay, Result.ErrorMsg)
        Return Result.Data(0)
    End Function

    ''' <summary>
    ''' Mono's file dialog as a user fills it: the file name typed into its name box and its Open or
    ''' Save button pressed, from a timer while the dialog runs; Listed, if given, gets the names the
    ''' dialog lists.
    ''' </summary>
    Friend Function FillFileDialog(ByVal FileName As String, Optional ByVal Listed As List(Of String) = Nothing) As Timer
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray
                                   Dim All = AllControls(F).ToList
                                   Dim Ok = All.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save")
                                   Dim Name = All.OfType(Of ComboBox).FirstOrDefault(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown)
                                   If Ok Is Nothing OrElse Name Is Nothing Then Continue For
                                   Listed?.AddRange(All.OfType(Of ListView).SelectMany(Function(V) V.Items.Cast(Of ListViewItem)).Select(Function(I) I.Text))
                                   T.Stop() : Name.Text = FileName : Ok.PerformClick()
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>
    ''' A message box that a form shows on a failed device read would block the test: a timer
    ''' closes any that opens and counts it; with Press, it answers by pressing that button.
    ''' </summary>
    Friend Function CloseMessageBoxes(Optional ByVal Count As Action = Nothing, Optional ByVal Press As String = Nothing) As Timer
        Dim T As New Timer With {.Interval = 300}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray
                                   If Not F.GetType.Name.Contains("MessageBox") Then Continue For
                                   Count?.Invoke()
                                   Dim Answer = AllControls(F).OfType(Of Button).FirstOrDefault(Function(B) Press IsNot Nothing AndAlso B.Text.Replace("&", "") = Press)
                                   If Answer IsNot Nothing Then Answer.PerformClick() Else F.Close()
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    ''' <summary>Every control of Parent, at any depth.</summary>
    Friend Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) {C}.Concat(AllControls(C)))
    End Function

    ''' <summary>The control Name of a form (the designer's fields are Friend to HW4).</summary>
    Friend Function C(Of T As Control)(ByVal F As Control, ByVal Name As String) As T
        Return CType(F.Controls.Find(Name, True).First, T)
    End Function

    ''' <summary>
    ''' Unit 1 on Address over Ethernet, as the device search enters a unit, in the lists that the
    ''' program reads (StrUnit, StrMyUnitDB); the caller restores them.
    ''' </summary>
    Friend Function SetUnit(ByVal Address As String, ByVal ID As String, ByVal Bus As Byte, Optional ByVal Serial As String = Nothing,
                            Optional ByVal Type As String = Nothing, Optional ByVal Baudrate As String = "19200") As DeviceSettings
        Dim Unit As New DeviceSettings
        Unit.iUnitInterface = Protocol.eINTERFACE.ETHERNET
        Unit.sUnitInterfaceAdr = Address
        Unit.sMasterInterfaceAdr = ""
        Unit.sUnitID = ID
        Unit.sUnitType = Type
        Unit.byUnitAddress = Bus
        Unit.sUnitSerialNumber = Serial
        Unit.sUnitBaudrate = Baudrate
        Unit.sUnitsName = "Test unit"
        Unit.bAvailable = True
        IniFile.StrUnit = New DeviceSettings() {New DeviceSettings, Unit}
        Var.StrMyUnitDB = New Var.StrUnitDB(1) {}
        Return Unit
    End Function

    ''' <summary>
    ''' The main form made without its constructor (start and licence dialog, monitoring threads),
    ''' as CmdTests does, with the alarm engine and automatic download the constructor makes.
    ''' </summary>
    Friend Function NewMain() As Form
        Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
        Dim Main As Form = DirectCast(FormatterServices.GetUninitializedObject(MainType), Form)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(Main, Nothing)
        MainType.GetProperty("ThreadWorker", Flags).SetValue(Main, New ComponentModel.BackgroundWorker, Nothing)
        MainType.GetMethod("InitializeComponent", Flags).Invoke(Main, Nothing)
        MainType.GetProperty("m_Alarm", Flags).SetValue(Main, New Alarm(Alarm.CreateDefaultAlarmSettings()), Nothing)
        MainType.GetField("AutoDownload", Flags).SetValue(Main, New clAutoDownload())
        Return Main
    End Function

    ''' <summary>Unit 1 on the stand-in's port, with the ID, address and serial number it answers with.</summary>
    Friend Function SetUnit(ByVal Stub As DeviceStub.Server) As DeviceSettings
        Return SetUnit("127.0.0.1:" & Stub.Port, Stub.Instrument.ID, CByte(Stub.Instrument.Address), Stub.Instrument.SerialNumber)
    End Function

End Module
