Imports System.ComponentModel
Imports System.Threading
Imports IxlaVia
Imports RoChart
Imports C1.Win.C1Chart

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAdjust2
    Inherits MyBaseForm


    'Beim Öffnen der Form
    Protected OldFDAInfo As HygroClip.DeviceFDAInfo

    'Chart Temp. kompensation
    Protected Chart1 As C1Chart
    'Chart Humidity
    Protected Chart2 As C1Chart

    'Das Passwort des angeschlossenen Devices

    'Wurde das Passwort vom Benutzer eingetragen


    'Der Index des ausgewählen Treeview Neodes -> Initialization Name (HCxxxxx)


    'Gibt an, ob dass Device Celsius unterstützt
    Protected IsFarenheit As Boolean


    'Gibt an, ob das Device Awc etc unterstützt
    Protected IsAwUnit As Boolean

    'Der Wert vor einer Adjustierung - wird benötigt um vergleichewerte zu schreiben
    Protected BeforeAdjustValue As String

    'Der Wert nach einer Adjustierung - wird benötigt um vergleichewerte zu schreiben
    Protected AfterAdjustValue As String


    Protected ChartMode As Integer


    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, that is, when Dispose was
        ' called from code rather than from the finalizer. The Nothing check covers a form whose
        ' container was never created, where calling Dispose on it would throw a
        ' NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes each component that was added to it in one call, so
            ' none of those components needs its own Dispose call here.
            components.Dispose()
        End If
        ' The base call stays outside the If so the base form always releases its window handle
        ' and child controls, whether disposing is True or False; skipping it would leave those
        ' resources unreleased.
        MyBase.Dispose(disposing)
    End Sub

#Region "Controls"

    ''' <summary>
    ''' Components added to this container are disposed together with it, so non-visual parts like
    ''' timers and tooltips must be registered here to be released when the form closes.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents attaches handlers declared with a Handles clause on these fields. Assigning a
    ''' different instance to a field moves those handlers to the new object, and assigning Nothing
    ''' detaches them. Friend makes each control reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents txbNoValuesHumi As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A BindingSource sits between bound controls and its DataSource and passes on
    ''' current-position and list-change notifications, so controls bound through the same source
    ''' stay in step with each other.
    ''' </summary>
    Friend WithEvents DeviceWriteDatesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txbNoValuesTemp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ToolStripMenuItem raises Click when the user chooses it, so an item does something only if
    ''' a handler is attached, for example through a Handles clause on its WithEvents field.
    ''' </summary>
    Friend WithEvents FeuchteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResetHumi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteHumi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemperaturToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResetTemp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteTemp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblRefUnit As System.Windows.Forms.Label
    Friend WithEvents cmDeleteAllItems As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A LinkLabel raises LinkClicked when its link area is clicked, and the event arguments
    ''' identify which link was hit.
    ''' </summary>
    Friend WithEvents llAdjustTemp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents SimulationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents InternalValuesBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' A ListView shows its columns only in Details view. Each item's SubItems fill the columns
    ''' after the first, in the order the columns were added.
    ''' </summary>
    Friend WithEvents lwHumiData As System.Windows.Forms.ListView
    ''' <summary>
    ''' Holding each ColumnHeader in its own field lets code change a column's Text or Width
    ''' directly, without looking it up in a Columns collection.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents llChartOrTable As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label

#End Region

#Region "Delegats"

    'Tempraturmessung

#End Region

End Class
