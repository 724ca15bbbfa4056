Imports IxlaVia

''' <summary>
''' The device search stores a unit's interface as a Protocol.eINTERFACE code (0 COM, 1 USB,
''' 2 Ethernet). Each device form turns that code into the IxlaVia port type of its driver.
''' </summary>
<Collection("HW4 unit settings")>
Public Class HW4PortTypeTests

    <Fact>
    Public Sub InterfaceCodeOfTheSearchReachesTheMatchingPortDriver()
        ' Replaces the shared unit list with a single unit; each Set…PortSettings call below reads
        ' it as unit 0.
        HW4.IniFile.StrUnit = New HW4.DeviceSettings() {New HW4.DeviceSettings}
        Dim Unit As HW4.DeviceSettings = HW4.IniFile.StrUnit(0)
        ' The address stays a COM address in every case, so the port type must follow
        ' iUnitInterface alone and not the address text.
        Unit.sUnitInterfaceAdr = "COM7"
        ' Each row pairs an interface code from the device search with the port type its driver
        ' must get.
        Dim Cases = New Object(,) {{HW4.Protocol.eINTERFACE.COM, Communication.ePortType.COM},
                                   {HW4.Protocol.eINTERFACE.USB, Communication.ePortType.USB},
                                   {HW4.Protocol.eINTERFACE.ETHERNET, Communication.ePortType.TCP}}
        For i As Integer = 0 To Cases.GetLength(0) - 1
            Unit.iUnitInterface = CInt(Cases(i, 0))
            Dim Expected As Communication.ePortType = CType(Cases(i, 1), Communication.ePortType)

            ' Every form gets a fresh driver object in each case, so a port type left over from an
            ' earlier case cannot pass the check.
            Dim Hp As New HP23(" "c)
            HW4.frmHP23.SetHP23PortSettings(0, Hp)
            Assert.Equal(Expected, Hp.PortType)
            Dim HpLog As New HP23(" "c)
            HW4.frmHP23Log.SetHP23PortSettings(0, HpLog)
            Assert.Equal(Expected, HpLog.PortType)
            Dim Hm As New HM77(" "c)
            HW4.frmHM77.SetPortSettings(0, Hm)
            Assert.Equal(Expected, Hm.PortType)
            Dim Hl As New HL20(" "c)
            HW4.frmHL20.SetRoPcbPortSettings(0, Hl)
            Assert.Equal(Expected, Hl.PortType)
            Dim Clip As New HygroClip(" "c)
            HW4.frmAdjust2.SetRoPCBPortSettings(0, Clip)
            Assert.Equal(Expected, Clip.PortType)
            Dim Dp As New LowDp(" "c)
            HW4.frmLowDp.SetLowDpPortSettings(0, Dp)
            Assert.Equal(Expected, Dp.PortType)
            Dim Crp As New C1RP(" "c)
            HW4.frmCRP1.SetCRP1PortSettings(0, Crp)
            Assert.Equal(Expected, Crp.PortType)
            Dim Hf As New HF5(" "c)
            HW4.frmAWD.SetHF53PortSettings(0, Hf)
            Assert.Equal(Expected, Hf.PortType)
            Dim Aw As New AWD(" "c)
            ' frmAWD sets up two drivers, HF5 and AWD, and both must get the same port type.
            HW4.frmAWD.SetAWDPortSettings(0, Aw)
            Assert.Equal(Expected, Aw.PortType)
        Next
    End Sub

End Class
