Imports System.Reflection
Imports HW4

''' <summary>
''' The low dew-point and HM77 adjustment dialogs (frmAdjustLowDp, frmAdjustHM77) of unit 1 on the
''' instrument stand-in (stubs/DeviceStub, kinds lowdp and hm77) started in-process on a free loopback port.
''' </summary>
Public Class AdjustDialogsTests

    Private Shared Sub ClickLink(ByVal Dlg As Form, ByVal Name As String)
        Dim Link As LinkLabel = C(Of LinkLabel)(Dlg, Name)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
    End Sub

    ''' <summary>
    ''' A humidity adjustment uses up the acquired point: the dialog lists none afterwards, as the
    ''' probe has none.
    ''' </summary>
    <Fact>
    Public Sub LowDpAdjustmentLeavesNoAcquiredPointListed()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Saved() As Boolean = {IniFile.StrHW4Set.bNewUnitProcoll, IniFile.StrHW4Set.bNewUnitProcollOpen, IniFile.StrHW4Set.HideLDPAdjustDisclaimer}
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("lowdp"))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            IniFile.StrHW4Set.bNewUnitProcoll = False : IniFile.StrHW4Set.bNewUnitProcollOpen = False
            IniFile.StrHW4Set.HideLDPAdjustDisclaimer = True
            Using Dlg As New frmAdjustLowDp(1)
                AwaitCompleted(Dlg)
                C(Of TextBox)(Dlg, "txbHumiRef").Text = "-40"
                ClickLink(Dlg, "llHumiAquire")
                Assert.Equal(1, C(Of ListView)(Dlg, "lwHumi").Items.Count)

                ClickLink(Dlg, "llHumiAdjust")

                Assert.Equal(0, C(Of ListView)(Dlg, "lwHumi").Items.Count)
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
            IniFile.StrHW4Set.bNewUnitProcoll = Saved(0) : IniFile.StrHW4Set.bNewUnitProcollOpen = Saved(1) : IniFile.StrHW4Set.HideLDPAdjustDisclaimer = Saved(2)
        End Try
    End Sub

    ''' <summary>Shows the dialog and runs its read of the unit and the sensor data to its end.</summary>
    Private Shared Sub AwaitCompleted(ByVal Dlg As MyBaseForm)
        Dlg.Show()
        Dim Until As Date = Date.Now.AddSeconds(20)
        Do Until Dlg.CommunicationStatus = MyBaseForm.eStatus.Completed OrElse Date.Now > Until
            Application.DoEvents()
        Loop
        Assert.Equal(MyBaseForm.eStatus.Completed, Dlg.CommunicationStatus)
    End Sub

    ''' <summary>The HM77's humidity page, where the dialog opens, shows the unit's next reading.</summary>
    <Fact>
    Public Sub HM77HumidityPageFollowsTheUnit()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.Instrument("hm77"))
        Stub.Start(0)
        Try
            SetUnit(Stub)
            Using Dlg As New frmAdjustHM77(1)
                AwaitCompleted(Dlg)
                Assert.Equal("pnlHumiAdjust", C(Of SplitContainer)(Dlg, "SplitContainer1").Panel2.Tag)
                Dim Shown As String = C(Of Label)(Dlg, "Label32").Text
                Dim Until As Date = Date.Now.AddSeconds(12)
                Do While C(Of Label)(Dlg, "Label32").Text = Shown AndAlso Date.Now < Until
                    Application.DoEvents()
                Loop

                Assert.NotEqual(Shown, C(Of Label)(Dlg, "Label32").Text)
            End Using
        Finally
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

End Class
