' Holds the designer-managed half of a Windows Forms form built on MyBaseForm: the control fields
' for probe settings, two output panels, a relay panel, display options and an adopt button, plus
' cleanup of the designer's component container. Every control is declared Friend WithEvents, so
' handlers elsewhere in the partial class can attach through Handles clauses. Three private fields
' keep IxlaVia device objects for measurement, MFG and properties data, and an integer field keeps
' an index.
Option Explicit On
Option Strict On
Imports System
Imports System.Threading
Imports IxlaVia


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCRP1
    Inherits MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure base disposal still runs if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' never on the finalizer path. The Nothing check covers a form whose designer added no
            ' container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal always runs last, so the window handle and MyBase resources are freed
            ' whatever happened above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are WithEvents, so any handler bound with Handles is detached from the old
    ''' control and attached to the new one whenever a field is reassigned.
    ''' </summary>
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cbProbeFixedHumiEnable As System.Windows.Forms.CheckBox
    Friend WithEvents cbProbeFixedTempEnable As System.Windows.Forms.CheckBox
    Friend WithEvents tbProbeHumiFix As System.Windows.Forms.TextBox
    Friend WithEvents tbProbeTempFix As System.Windows.Forms.TextBox
    Friend WithEvents pnlOut1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel24 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbOut1Low As System.Windows.Forms.TextBox
    Friend WithEvents tbOut1High As System.Windows.Forms.TextBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents cbOut1Select As System.Windows.Forms.ComboBox
    Friend WithEvents cbOut1Range As System.Windows.Forms.ComboBox
    Friend WithEvents pnlOut2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents cbOut2Select As System.Windows.Forms.ComboBox
    Friend WithEvents cbOut2Range As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This is a Windows Forms Timer, so its Tick event fires on the UI thread and handlers may
    ''' update the controls here directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrUpateUi As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHWVersion As System.Windows.Forms.Label
    ''' <summary>
    ''' The three BindingSources sit between the bound controls and their data objects. Changing a
    ''' source's DataSource or calling ResetBindings refreshes every control bound to it.
    ''' </summary>
    Friend WithEvents DeviceMeasurementBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DevicePropertiesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents pnlRelais2 As System.Windows.Forms.Panel
    Friend WithEvents tlpRelais2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbRel2Desc As System.Windows.Forms.TextBox
    Friend WithEvents cbRel2Source As System.Windows.Forms.ComboBox
    Friend WithEvents tbRel2Delay As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblProbeDescVers As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cbBacklightMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cb3rdLine As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cbDecimals As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents tbProbeDescription As System.Windows.Forms.TextBox
    Friend WithEvents DeviceMFGBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents btAdopt As System.Windows.Forms.Button

#Region " Members "

    ''' <summary>
    ''' These reference fields start as Nothing. Any code that reads them must run only after they
    ''' have been assigned, or handle Nothing.
    ''' </summary>
    Private _DeviceMeasure As IxlaVia.DeviceBase.DeviceMeasurement
    Private _DeviceMFG As IxlaVia.C1RP.DeviceMFG
    Private _DeviceProps As IxlaVia.C1RP.DeviceProperties

    ''' <summary>
    ''' Starts at 0 like any Integer field until code elsewhere in the class sets it.
    ''' </summary>
    Private _IniIdx As Integer
    '---used for passwords 
    '--handle changes on the Ui

#End Region

End Class
