' Saves the form's device properties to a file the user picks, and defines the item types for its
' comboboxes. The save handler opens a file dialog, starts it in a configured folder, and writes
' the properties through IxlaVia's XML export. Each item class pairs display text with an IxlaVia
' enum value or a Boolean. Each class overrides ToString, so a combobox shows the text while the
' item keeps the value.
Imports HW4
Imports IxlaVia
Imports HW4.Var


Partial Public Class frmCRP1
    Inherits MyBaseForm

    ''' <summary>
    ''' Only an OK result writes anything, so cancelling the dialog leaves no file and changes
    ''' nothing.
    ''' </summary>
    Private Sub SpeichernUnternToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernUnternToolStripMenuItem.Click
        Try

            Dim obj As New SaveFileDialog
            ' Filter entries come in description and pattern pairs, so "*.DAT" is offered first as
            ' the default filter, then all files.
            obj.Filter = "*.DAT|*.DAT| *.*|*.*"

            ' VB treats Nothing as equal to "", so an unset or empty properties folder falls back
            ' to the default system-file path.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                obj.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                obj.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If


            If obj.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Exports the form's current _DeviceProps to the chosen file name, whatever
                ' extension the user typed.
                IxlaVia.DeviceBase.SaveToXML(obj.FileName, _DeviceProps)

            End If

        Catch ex As Exception
            ' The exception is logged with its stack trace and not rethrown, so a failed save does
            ' not stop the form.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#Region "Classes for Combobox"
    ''' <summary>
    ''' A combobox displays the ToString result, which is Name, while Value holds the device setting
    ''' for the chosen entry.
    ''' </summary>
    Private Class TempUnitSelect
        Public Property Name As String
        Public Property Value As IxlaVia.C1RP.DeviceProperties.eTempUnit

        Public Sub New(ByVal text As String, ByVal unit As C1RP.DeviceProperties.eTempUnit)
            Name = text : Value = unit
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function

    End Class

    Private Class RelaisSourceSelect
        Public Property Name As String
        Public Property Value As IxlaVia.C1RP.DeviceProperties.eRelaisTrigger

        Public Sub New(ByVal text As String, ByVal val As C1RP.DeviceProperties.eRelaisTrigger)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Class OutEndstufeSelect
        Public Property Name As String
        Public Property Value As IxlaVia.C1RP.DeviceProperties.eEndstufe

        Public Sub New(ByVal text As String, ByVal val As C1RP.DeviceProperties.eEndstufe)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Private Class OutDataSelect
        Public Property Name As String
        Public Property Value As IxlaVia.C1RP.DeviceProperties.eDataSelect

        Public Sub New(ByVal text As String, ByVal val As C1RP.DeviceProperties.eDataSelect)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Private Class DisplayBacklightModeSelect
        Public Property Name As String
        Public Property Value As IxlaVia.C1RP.DeviceProperties.eBacklight

        Public Sub New(ByVal text As String, ByVal val As C1RP.DeviceProperties.eBacklight)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Unlike the enum-backed classes above, this one and the next hold a Boolean, so each needs
    ''' only two entries, on and off.
    ''' </summary>
    Private Class Display3rdLineSelect
        Public Property Name As String
        Public Property Value As Boolean

        Public Sub New(ByVal text As String, ByVal val As Boolean)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
    Private Class DisplayDecimalsSelect
        Public Property Name As String
        Public Property Value As Boolean

        Public Sub New(ByVal text As String, ByVal val As Boolean)
            Name = text : Value = val
        End Sub

        Overrides Function ToString() As String
            Return Name
        End Function
    End Class
#End Region
End Class
