' Turns a semicolon-separated status reply into four properties: battery percentage, device clock,
' logging flag and write-protection flag. SetData reads the fields in order 0 to 3, and each
' property is set as soon as its field parses. ReadCommand supplies the fixed command text "RDS".
Imports IxlaVia.HL1

Namespace HL1
''' <summary>
''' Readout device status data.
''' </summary>
''' <remarks></remarks>
Public Class HL1DeviceStatus
    Implements IReadProperty

#Region "Eigenschaften"
    Private _BatteryStatus As Integer
    ''' <summary>
    ''' Batteriestatus, Integer, 3 digits. Integer number #% indicates the battery percentage.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BatteryStatus() As Integer
        Get
            Return _BatteryStatus
        End Get
        Set(ByVal value As Integer)
            _BatteryStatus = value
        End Set
    End Property
    Private _DeviceDateTime As DateTime
    ''' <summary>
    ''' Gerätedatum und Zeit
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceDateTime() As DateTime
        Get
            Return _DeviceDateTime
        End Get
        Set(ByVal value As DateTime)
            _DeviceDateTime = value
        End Set
    End Property
    Private _LoggingEnabled As Boolean
    ''' <summary>
    ''' Aktivierung der Aufzeichnung eines Datenloggers
    ''' 0: Aktivierung.
    ''' 1: Deaktivierung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingEnabled() As Boolean
        Get
            Return _LoggingEnabled
        End Get
        Set(ByVal value As Boolean)
            _LoggingEnabled = value
        End Set
    End Property
    Private _DeviceProtectionEnabled As Boolean
    ''' <summary>
    ''' Schreibschutz aktivieren
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceProtectionEnabled() As Boolean
        Get
            Return _DeviceProtectionEnabled
        End Get
        Set(ByVal value As Boolean)
            _DeviceProtectionEnabled = value
        End Set
    End Property
#End Region

    Public ReadOnly Property ReadCommand As String
        Get
            Return "RDS"
        End Get
    End Property

    ''' <summary>
    ''' A missing field or non-numeric text stops parsing at that field. Properties set before it
    ''' keep their new values, and the later ones keep their old values.
    ''' </summary>
    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
        Try
            Dim DateFormat As String = "yyyy-MM-dd-HH.mm.ss"
            Dim DateArr As String()

            DateArr = DataString.Split(";")
            ' The percent sign is removed before parsing, so "085%" gives 85.
            Me.BatteryStatus = Integer.Parse(DateArr(0).Replace("%", ""))
            ' A date that does not match the format exactly is replaced by a fixed default, so the
            ' remaining fields are still parsed.
            Try
                Me.DeviceDateTime = Date.ParseExact(DateArr(1), DateFormat, Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception
                Me.DeviceDateTime = New DateTime(2000, 1, 1, 0, 0, 0)
            End Try
            ' The encoding is inverted: "0" means enabled and any other integer means disabled.
            Me.LoggingEnabled = CBool(Integer.Parse(DateArr(2)) = 0)
            ' The same inversion applies here: "0" turns write protection on.
            Me.DeviceProtectionEnabled = CBool(Integer.Parse(DateArr(3)) = 0)
        Catch ex As Exception
            ' Errors are passed to the shared handler instead of being thrown to the caller.
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
End Namespace
