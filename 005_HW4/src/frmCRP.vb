' Declares the controls and data fields of the frmCRP form, a designer-generated partial class
' built on MyBaseForm. The controls include select and range combo boxes for outputs 3 and 4, load
' tables for outputs 1 to 4, manual-off check boxes for relays 1 to 6, maintenance and key-lock
' links, an adopt button and a Windows Forms timer. Private fields hold device measurement,
' properties, manufacturing and FDA data along with an integer index. Dispose releases the
' components container before the base form cleans up.
Imports System.Threading
Imports System.ComponentModel

Imports IxlaVia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCRP
    Inherits MyBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'The form disposes its components (the update timer among them) with itself.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components container throws,
        ' so the base form's cleanup is not skipped.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from a
            ' finalizer; the Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            ' The same flag is passed on so MyBaseForm and Form release their own resources in the
            ' matching mode.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls through Handles clauses, and
    ''' assigning a new control to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel28 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents cbOut3Select As System.Windows.Forms.ComboBox
    Friend WithEvents cbOut3Range As System.Windows.Forms.ComboBox
    Friend WithEvents pnlOut4 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel29 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents lblOut4Load As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel30 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents cbOut4Select As System.Windows.Forms.ComboBox
    Friend WithEvents cbOut4Range As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cbModbusMode As System.Windows.Forms.ComboBox
    Friend WithEvents cbCalcUnitSelect As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCalcUnit As System.Windows.Forms.Panel
    Friend WithEvents lblCalcUnit As System.Windows.Forms.Label
    Friend WithEvents pnlMaintenance As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblMaintenanceStatus As System.Windows.Forms.Label
    Friend WithEvents llEnableDisableMaintenance As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can update
    ''' controls directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrUpateUi As System.Windows.Forms.Timer
    Friend WithEvents tlpOut1Load As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tlpOut2Load As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tlpOut3Load As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tlpOut4Load As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' The six manual-off check boxes run from cbRel1OffManual to cbRel6OffManual, one for each
    ''' relay number.
    ''' </summary>
    Friend WithEvents cbRel1OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents cbRel2OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cbRel3OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cbRel4OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents cbRel5OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents cbRel6OffManual As System.Windows.Forms.CheckBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents lblChangeKeyLock As System.Windows.Forms.LinkLabel
    Friend WithEvents lblKeyLock As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents btAdopt As System.Windows.Forms.Button

#Region "Member Variables"

    'Thread Worker signal declarations

    Private _DeviceMeasure As IxlaVia.DeviceBase.DeviceMeasurement
    ''' <summary>
    ''' The three CRP-typed fields are Nothing until assigned, so any code that reads them must
    ''' handle that case.
    ''' </summary>
    Private _DeviceProps As CRP.DeviceProperties
    Private _DeviceMFG As CRP.DeviceMFG
    Private _DeviceFDA As CRP.DeviceFDAInfo
    ''' <summary>
    ''' As an Integer field, _IniIdx starts at 0 until it is assigned.
    ''' </summary>
    Private _IniIdx As Integer
#End Region

End Class
