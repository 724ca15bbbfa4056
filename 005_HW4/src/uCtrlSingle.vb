' A Windows Forms user control that declares its private state, three public events and the
' designer-held child controls, and controls its own construction and disposal. The constructor
' builds the designer layout first and only then runs the control's own setup, so that setup can
' rely on the child controls already existing.
Imports ZedGraph
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.ComponentModel


Partial Public Class uCtrlSingle : Inherits UserControl


    Private multiChart As MultiChartControl

#Region "Declare"

    Private myNumber As Integer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this list view's events, and assigning a new
    ''' instance to the field moves those handlers to it.
    ''' </summary>
    Private WithEvents LsVOnlineData As RoListView
    Private WithEvents LsVOPC As RoListView
    Private FormLoad As Boolean = False
    Private meOldTab As Byte

    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 16 items, indices 0 to 15.
    ''' </summary>
    Private DataItem(15) As ListViewItem
    Private DataHeader(19) As ColumnHeader
    ''' <summary>
    ''' Holds 20 entries, the same count as DataHeader.
    ''' </summary>
    Private HeaderKonfig(19) As eHeaderType

#End Region

#Region "Event"
    Public Event ViewChanged As ViewChangedEventHandler
    Public Event VisibleProbesChanged As VisibleProbesChangedEventHandler
    Public Event SingleItemSelected As SingleItemSelectedEventHandler

#End Region

#Region "Component Designer generierter Code"

    Public Sub New()
        InitializeComponent()
        ' InitControl is skipped when DesignMode is True, so the designer gets only the layout
        ' without the runtime setup.
        If Not Me.DesignMode Then
            InitControl()
        End If
    End Sub

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is Nothing when the designer added no components, hence the
        ' check; it is disposed only on an explicit Dispose, not from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call is unconditional, so base-class cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabQuick As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabNumeric As System.Windows.Forms.TabPage
    Friend WithEvents UCtrlLogConfig1 As HW4.uCtrlLogConfig
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UCtrlAutoDownload1 As HW4.uCtrlAutoDownload
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmSchema As System.Windows.Forms.Button
    Friend WithEvents flpAlertInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblLowBattInfo As System.Windows.Forms.Label
    Friend WithEvents lblFlashAlertInfo As System.Windows.Forms.Label
    Friend WithEvents lblPowerSupplyInfo As System.Windows.Forms.Label
    Friend WithEvents lblHumiSimInfo As System.Windows.Forms.Label
    Friend WithEvents lblTempSimInfo As System.Windows.Forms.Label
    Friend WithEvents lblSensorQualityInfo As System.Windows.Forms.Label
    Friend WithEvents lblHeatingInfo As System.Windows.Forms.Label
    Friend WithEvents lblCleaningInfo As System.Windows.Forms.Label
    Friend WithEvents ckbRelais6 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRelais5 As System.Windows.Forms.CheckBox
    Friend WithEvents tpAwAwTherm As System.Windows.Forms.TabPage
    Friend WithEvents uctrlAwTherm As HW4.uCtrlAwAwTherm
    Friend WithEvents UCtrlAw1 As HW4.uCtrlAw

#End Region

End Class
