' Turns the semicolon-separated reply to "RDD" into typed readings. SetData splits the text and
' hands the whole field array to the single ProbeData, whose read-only properties pick fields by
' position and parse them. The device-level properties come from DeviceData, which is filled from
' field 13 and from the probe's version, serial number and description. Placeholder text such as
' "-.-" makes the numeric readings NaN, and the string properties then show "-.--".
Namespace HL1
<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
<System.ComponentModel.Description("Measurement")> _
Public Class HL1DeviceMeasurement
	Implements IReadProperty

	<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
	Public Class ProbeData
		''' <summary>
		''' Raw fields by position: 0 is the probe type; 1–4 are humidity value, unit, alarm and
		''' trend; 5–8 are the same for temperature; 10–12 are probe version, serial number and
		''' description. DataString replaces the whole array, so the array's length then follows the
		''' reply.
		''' </summary>
		Private ad(15) As String
		Public Enum eProbeType
			NO_PROBE = 0
			DIGITAL = 1
		End Enum

		<System.ComponentModel.Category("Device")> _
		Public ReadOnly Property Type() As eProbeType
			Get
				' Val reads the leading number, e.g. "1" gives DIGITAL; text without a leading
				' number gives 0, which is NO_PROBE.
				Return CType(Val(ad(0)), eProbeType)
			End Get
		End Property
		<System.ComponentModel.Category("Humi")> _
		Public ReadOnly Property Humi() As Single
			Get
				' A field containing "-.-" or starting with "E" yields NaN; otherwise Val parses
				' the leading number and ignores what follows, e.g. "45.20 " gives 45.2.
				If ad(1).IndexOf("-.-") >= 0 Then
					Return Single.NaN
				End If
				If ad(1).StartsWith("E") Then
					Return Single.NaN
				End If
				Return CSng(Val(ad(1)))
			End Get
		End Property
		<System.ComponentModel.Category("Humi")> _
		Public ReadOnly Property HumiUnit() As String
			Get
				Return ad(2).Trim
			End Get
		End Property
		<System.ComponentModel.Category("Humi")> _
		Public ReadOnly Property HumiString() As String
			Get
				If Single.IsNaN(Humi) Then
					Return "-.--" + HumiUnit
				End If
				' Units containing % get two decimals and others get three; e.g. 45.2 with unit
				' "%" gives "45.20%".
				If HumiUnit.IndexOf("%") >= 0 Then
					Return Format(Humi, "0.00") + HumiUnit
				Else
					Return Format(Humi, "0.000") + HumiUnit
				End If
			End Get
		End Property
		<System.ComponentModel.Category("Humi")> _
		Public ReadOnly Property HumiAlarm() As Boolean
			Get
				' Val gives 0 for "0" or for non-numeric text, so only a non-zero leading number
				' makes this True.
				If Val(ad(3)) And -1 Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property
		<System.ComponentModel.Category("Humi")> _
		Public ReadOnly Property HumiTrend() As Char
			Get
				' Passes the field through when "-+=" contains it; otherwise returns a space.
				If "-+=".Contains(ad(4)) Then
					Return ad(4)
				Else
					Return " "c
				End If
			End Get
		End Property
		<System.ComponentModel.Category("Temp")> _
		Public ReadOnly Property Temp() As Single
			Get
				If ad(5).IndexOf("-.-") >= 0 Then
					Return Single.NaN
				End If
				If ad(5).StartsWith("E") Then
					Return Single.NaN
				End If
				Return CSng(Val(ad(5)))
			End Get
		End Property
		<System.ComponentModel.Category("Temp")> _
		Public ReadOnly Property TempUnit() As String
			Get
				' Any '?' in the unit is shown as a degree sign.
				Return ad(6).Trim.Replace("?", "°")
			End Get
		End Property
		<System.ComponentModel.Category("Temp")> _
		Public ReadOnly Property TempString() As String
			Get
				If Single.IsNaN(Temp) Then
					Return "-.--" + TempUnit
				End If
				Return Format(Temp, "0.00") + TempUnit
			End Get
		End Property
		<System.ComponentModel.Category("Temp")> _
		Public ReadOnly Property TempAlarm() As Boolean
			Get
				' Unlike HumiAlarm, only a positive value counts as an alarm here.
				If Val(ad(7)) > 0 Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property
		<System.ComponentModel.Category("Temp")> _
		Public ReadOnly Property TempTrend() As Char
			Get
				If "-+=".Contains(ad(8)) Then
					Return ad(8)
				Else
					Return " "c
				End If
			End Get
		End Property
		<System.ComponentModel.Category("Probe")> _
		Public ReadOnly Property ProbeVersion() As String
			Get
				Return ad(10).Trim
			End Get
		End Property
		<System.ComponentModel.Category("Probe")> _
		Public ReadOnly Property ProbeSerialnumber() As String
			Get
				Return ad(11).Trim
			End Get
		End Property
		<System.ComponentModel.Category("Probe")> _
		Public ReadOnly Property ProbeDescription() As String
			Get
				Return ad(12).Trim
			End Get
		End Property

		<ComponentModel.Browsable(False)> _
		Public WriteOnly Property DataString() As String()
			Set(ByVal value As String())
				ad = value
			End Set
		End Property
		''' <summary>
		''' Fields 0–14 start as "?", and the humidity, temperature and version fields hold "-.-",
		''' so a new instance reads NaN until data arrives.
		''' </summary>
		Public Sub New()
			Dim i As Integer
			For i = 0 To 14
				ad(i) = "?"
			Next
			ad(1) = "-.-"
			ad(5) = "-.-"
			ad(10) = "-.-"
		End Sub

	End Class
	<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
		Private m_Probes() As ProbeData
	<System.ComponentModel.Category("Data")> _
	Public ReadOnly Property Probe() As ProbeData()
		Get
			Return m_Probes
		End Get
	End Property
	Private DeviceData() As String
	<System.ComponentModel.Category("Device")> _
	Public ReadOnly Property Typ() As Integer
		Get
			Return CInt(Val(DeviceData(0)))
		End Get
	End Property
	<System.ComponentModel.Category("Device")> _
	Public ReadOnly Property Version() As String
		Get
			Return DeviceData(1)
		End Get
	End Property
	<System.ComponentModel.Category("Device")> _
	Public ReadOnly Property Serialnumber() As String
		Get
			Return DeviceData(2)
		End Get
	End Property
	<System.ComponentModel.Category("Device")> _
	Public ReadOnly Property Description() As String
		Get
			Return DeviceData(3)
		End Get
	End Property
	Public ReadOnly Property ReadCommand() As String
		Get
			Return "RDD"
		End Get
	End Property

	Public Sub ResetData()
		' Builds a 19-field placeholder reply: "-.--" in fields 1, 5 and 10 makes Humi and Temp
		' NaN, and zeros clear the type and the alarms. DeviceData is not reset.
		Dim DataString(18) As String

		Try
			DataString(0) = "0"
			DataString(1) = "-.--"
			DataString(2) = ""
			DataString(3) = "0"
			DataString(4) = " "
			DataString(5) = "-.--"
			DataString(6) = ""
			DataString(7) = "0"
			DataString(8) = " "
			DataString(9) = ""
			DataString(10) = "-.--"
			DataString(11) = ""
			DataString(12) = "0"
			DataString(13) = " "
			DataString(14) = ""
			DataString(15) = ""
			DataString(16) = ""
			DataString(17) = ""
			DataString(18) = "0"
			m_Probes(0).DataString = DataString
		Catch Ex As Exception
			Communication.ExceptionHandling(Ex.Message, Ex.StackTrace)
		End Try
	End Sub
	Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
		Try
			' A reply with fewer than 14 fields makes data(13) throw after the probe has already
			' taken the new fields. Any such error is rethrown as ApplicationException, which
			' HL1Device.Read returns as EXCEPTION_ERROR.
			Dim data As String() = DataString.Split(";"c)
			m_Probes(0).DataString = data
            DeviceData(0) = data(13)
			DeviceData(1) = m_Probes(0).ProbeVersion
			DeviceData(2) = m_Probes(0).ProbeSerialnumber
			DeviceData(3) = m_Probes(0).ProbeDescription
        Catch Ex As Exception
            Throw New ApplicationException("ReadMeasurement SetData error")
        End Try
	End Sub
	Public Sub New()
		Const PROBE_COUNT As Integer = 1
		' One probe and five device fields are created with placeholder values, so the properties
		' can be read before SetData runs.
		ReDim DeviceData(4)
		ReDim m_Probes(PROBE_COUNT - 1)
		m_Probes(0) = New ProbeData
		DeviceData(0) = "0"
		DeviceData(1) = "?"
		DeviceData(2) = "?"
		DeviceData(3) = "?"
		DeviceData(4) = "0"
	End Sub
End Class

End Namespace
