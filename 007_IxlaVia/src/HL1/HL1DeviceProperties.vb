Imports IxlaVia.HL1

Namespace HL1
''' <summary>
''' Globale Geräteparameter. (Informationen die im Gerät hinterlegt sind)
''' </summary>
''' <remarks></remarks>
Public Class HL1DeviceProperties
    Implements IReadProperty, IWriteProperty
#Region "Konstruktor"
    Sub New()

    End Sub
#End Region

#Region "Methoden"
    ''' <summary>
    ''' The device is read with "RPR" and written with "PPR". SetData and GetData use the same 13
    ''' fields in the same order.
    ''' </summary>
    Public ReadOnly Property ReadCommand As String
        Get
            Return "RPR"
        End Get
    End Property
    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
        Try
            Dim DataArr As String() = DataString.Split(";")
            ' A fixed "." decimal separator keeps parsing and formatting independent of the
            ' current culture.
            Dim fProvider As New System.Globalization.NumberFormatInfo
            fProvider.NumberDecimalSeparator = "."
            Me.Alarm1Enable = False
            ' The device sends "-" when the alarm 1 state is not set; this is treated as disabled.
            If DataArr(0) <> "-" Then
                Me.Alarm1Enable = CBool(Integer.Parse(DataArr(0)) = 1)
            End If

            ' The "--.--" placeholder yields NaN. NaN passes the setter's clamp unchanged, because
            ' Math.Max and Math.Min return NaN when either argument is NaN.
            Me.Alarm1Low = Single.NaN
            If DataArr(1) <> "--.--" Then
                Me.Alarm1Low = Single.Parse(DataArr(1), fProvider)
            End If

            Me.Alarm1Hi = Single.NaN
            If DataArr(2) <> "--.--" Then
                Me.Alarm1Hi = Single.Parse(DataArr(2), fProvider)
            Else
                Me.Alarm1Hi = Single.NaN
            End If
            Me.Alarm1Hy = Single.NaN
            If DataArr(3) <> "--.--" Then
                Me.Alarm1Hy = Single.Parse(DataArr(3), fProvider)
            Else
                Me.Alarm1Hy = Single.NaN
            End If
            ' Unlike alarm 1, the alarm 2 fields are parsed without placeholder checks. A
            ' non-numeric field throws, and the properties after it keep their previous values.
            Me.Alarm2Enable = CBool(Integer.Parse(DataArr(4)) = 1)


            Me.Alarm2Low = Single.Parse(DataArr(5), fProvider)

            Me.Alarm2Hi = Single.Parse(DataArr(6), fProvider)
            Me.Alarm2Hy = Single.Parse(DataArr(7), fProvider)
            ' Trim removes the device's padding; the setter pads again to 8 characters.
            Me.Description = DataArr(8).Trim
            ' The numeric code is taken as eTempUnit: 0 is Fahrenheit, 1 is Celcius.
            Me.UnitTemp = Integer.Parse(DataArr(9))
            Me.MenuKeyOnlyMode = CBool(Integer.Parse(DataArr(10)) = 1)
            ' Inverted flag: 0 means protection is on. GetData writes it back the same way.
            Me.DeviceProtectionEnabled = CBool(Integer.Parse(DataArr(11)) = 0)
            Me.DeviceProtectionPassword = DataArr(12).Trim
        Catch ex As Exception
            ' Parse errors are reported here, not thrown, so the object may be only partly
            ' updated.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Dim m_Alarm1Enable As Boolean
    ''' <summary>
    ''' Boolean. Aktivierung eines Grenzwertes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm1Enable() As Boolean
        Get
            Return m_Alarm1Enable
        End Get
        Set(ByVal value As Boolean)
            m_Alarm1Enable = value
        End Set
    End Property

    Dim m_Alarm1Low As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Niedriger Alarm für Typ 1 Abweichung
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm1Low() As Single
        Get
            Return m_Alarm1Low
        End Get
        Set(ByVal value As Single)
            ' Clamps to 0.1..99.9, so negative limits never survive. For example, 0 becomes 0.1
            ' and 120 becomes 99.9.
            value = Math.Max(0.1F, value)
            value = Math.Min(99.9F, value)
            m_Alarm1Low = value
        End Set
    End Property

    Dim m_Alarm1Hi As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Hoher Alarm für Typ 1 Abweichung
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm1Hi() As Single
        Get
            Return m_Alarm1Hi
        End Get
        Set(ByVal value As Single)
            ' Same 0.1..99.9 clamp as Alarm1Low.
            value = Math.Max(0.1F, value)
            value = Math.Min(99.9F, value)
            m_Alarm1Hi = value
        End Set
    End Property

    Dim m_Alarm1Hy As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Hysterese-Wert
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm1Hy() As Single
        Get
            Return m_Alarm1Hy
        End Get
        Set(ByVal value As Single)
            ' Same 0.1..99.9 clamp as the alarm 1 limits.
            value = Math.Max(0.1F, value)
            value = Math.Min(99.9F, value)
            m_Alarm1Hy = value
        End Set
    End Property

    Dim m_Alarm2Enable As Boolean
    ''' <summary>
    ''' Boolean. Aktivierung eines Grenzwertes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm2Enable() As Boolean
        Get
            Return m_Alarm2Enable
        End Get
        Set(ByVal value As Boolean)
            m_Alarm2Enable = value
        End Set
    End Property

    Dim m_Alarm2Low As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Niedriger Alarm für Typ 1 Abweichung
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm2Low() As Single
        Get
            Return m_Alarm2Low
        End Get
        Set(ByVal value As Single)
            ' Alarm 2 limits clamp to -20.0..158.0, which is wider than alarm 1. For example, -30
            ' becomes -20.
            value = Math.Max(-20.0F, value)
            value = Math.Min(158.0F, value)
            m_Alarm2Low = value
        End Set
    End Property

    Dim m_Alarm2Hi As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Hoher Alarm für Typ 1 Abweichung
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm2Hi() As Single
        Get
            Return m_Alarm2Hi
        End Get
        Set(ByVal value As Single)
            value = Math.Max(-20.0F, value)
            value = Math.Min(158.0F, value)
            m_Alarm2Hi = value
        End Set
    End Property

    Dim m_Alarm2Hy As Single
    ''' <summary>
    ''' Floating point, single, Temperatur°C, 2 digits, 1 decimal place. 
    ''' Hysterese-Wert
    ''' -00.00: Minimum value
    ''' 00.00: Maximum value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alarm2Hy() As Single
        Get
            Return m_Alarm2Hy
        End Get
        Set(ByVal value As Single)
            ' Hysteresis of alarm 2 uses the 0.1..99.9 range, not the -20..158 range of its
            ' limits.
            value = Math.Max(0.1F, value)
            value = Math.Min(99.9F, value)
            m_Alarm2Hy = value
        End Set
    End Property

    Dim m_Description As String
    ''' <summary>
    ''' Character, Character(s), up to 8 characters. Gerätebeschreibung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            ' The value is cut to 8 characters and padded right with spaces, so it always holds
            ' exactly 8. For example, "Lab" is stored as "Lab" followed by five spaces. Passing
            ' Nothing throws.
            If value.Length > 8 Then
                value = value.Substring(0, 8)
            End If
            m_Description = value.PadRight(8)
        End Set
    End Property

    Public Enum eTempUnit As Integer
        Fahrenheit
        Celcius
    End Enum
    Dim m_UnitTemp As eTempUnit
    ''' <summary>
    ''' Enumeration encoding. Temperatureinheit des Gerätes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UnitTemp() As eTempUnit
        Get
            Return m_UnitTemp
        End Get
        Set(ByVal value As eTempUnit)
            m_UnitTemp = value
        End Set
    End Property

    Dim m_MenuKeyOnlyMode As Boolean
    ''' <summary>
    ''' Boolean. Display wird bei Start durch Drücken der MENU Taste aktiviert. 
    ''' Falls aktiviert wird das Display automatisch nach 2 Sekunden deaktiviert.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MenuKeyOnlyMode() As Boolean
        Get
            Return m_MenuKeyOnlyMode
        End Get
        Set(ByVal value As Boolean)
            m_MenuKeyOnlyMode = value
        End Set
    End Property

    Dim m_DeviceProtectionEnabled As Boolean
    ''' <summary>
    ''' Boolean. Schreibschutz des Gerätes aktivieren
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceProtectionEnabled() As Boolean
        Get
            Return m_DeviceProtectionEnabled
        End Get
        Set(ByVal value As Boolean)
            m_DeviceProtectionEnabled = value
        End Set
    End Property

    Dim m_DeviceProtectionPassword As String
    ''' <summary>
    ''' Character, Character(s), up to 8 characters. 
    ''' Schreibschutz mit entsprechendem Password aufheben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceProtectionPassword() As String
        Get
            Return m_DeviceProtectionPassword
        End Get
        Set(ByVal value As String)
            ' Same rule as Description: the value is always exactly 8 characters, and Nothing
            ' throws.
            If value.Length > 8 Then
                value = value.Substring(0, 8)
            End If
            m_DeviceProtectionPassword = value.PadRight(8)
        End Set
    End Property


    Public Function GetData() As String() Implements IWriteProperty.GetData
        Dim sParams As New List(Of String)

        Dim fProvider As New System.Globalization.NumberFormatInfo
        fProvider.NumberDecimalSeparator = "."
        sParams.Add(IIf(Me.Alarm1Enable, "1", "0"))
        ' The "0.0" format gives one decimal place. For example, 25.36 is written as "25.4".
        sParams.Add(IIf(Single.IsNaN(Me.Alarm1Low), "--.--", Me.Alarm1Low.ToString("0.0", fProvider)))
        sParams.Add(IIf(Single.IsNaN(Me.Alarm1Hi), "--.--", Me.Alarm1Hi.ToString("0.0", fProvider)))
        sParams.Add(IIf(Single.IsNaN(Me.Alarm1Hy), "--.--", Me.Alarm1Hy.ToString("0.0", fProvider)))
        sParams.Add(IIf(Me.Alarm2Enable, "1", "0"))
        sParams.Add(Me.Alarm2Low.ToString("0.0", fProvider))
        sParams.Add(Me.Alarm2Hi.ToString("0.0", fProvider))
        sParams.Add(Me.Alarm2Hy.ToString("0.0", fProvider))
        sParams.Add(Me.Description)
        sParams.Add(CInt(Me.UnitTemp).ToString)

        sParams.Add(IIf(Me.MenuKeyOnlyMode, "1", "0"))
        ' Inverted like in SetData: "0" means protection is on.
        sParams.Add(IIf(Me.DeviceProtectionEnabled, "0", "1"))
        sParams.Add(Me.DeviceProtectionPassword)
        ' All fields are joined with ";" plus a trailing ";" and sent as one string under "PPR".
        Return New String() {String.Join(";", sParams.ToArray) & ";"}
    End Function

    Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
        Get
            Return New String() {"PPR"}
        End Get

    End Property
#End Region

End Class
End Namespace
