Option Strict Off

Imports System.Data.OleDb
Imports C1.Win.C1Chart
Imports System.Object
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports RoChart

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

    Dim CurrentFileName As String
    Dim AskToSaveCurrentFile As Boolean

    'Für MenuItem "Daten"

    Dim TabPages() As TabPage
    Dim lwDataTables() As ListView
    Dim lwVirtualTables() As ListView
    Dim txtDataHeader() As TextBox

    'Für MenuItem "Statistic"
    Dim StatisticTab As TabPage
    Dim StatisticText As TextBox
    'Für MenuItem "Notes"
    Dim NotesTab As TabPage
    Dim NotesText As TextBox
    'Für MenuItem "Signature"
    Dim SignatureTab As TabPage
    Dim SignatureText As TextBox


    Dim NotesTextLines() As String

    Dim ChartTitleLine As String
    Dim ChartFooterLines As List(Of String)
    Dim printFont As Font

    Private WithEvents Chart1 As RoChart.RoChart
    Private LanguageData As RoChart.RoChart.tsChartText

    ''' <summary>
    ''' 0.0083144 is 8.3144 divided by 1000, which is the gas constant in kJ/(mol·K) rather than
    ''' J/(mol·K).
    ''' </summary>
    Private GAS_CONST As Double = 0.0083144
    Friend WithEvents mnuSignature As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents mnuAddCalc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScaleX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Private ACT_ENERGY As Double
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 3 × 3 × 2 = 18 values, indexed 0..2, 0..2,
    ''' 0..1.
    ''' </summary>
    Private Alerts(2, 2, 1) As Single
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportChart As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintRange As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' This has the same 3 × 3 × 2 shape as Alerts, so one index triple addresses both arrays.
    ''' </summary>
    Private Status(2, 2, 1) As Boolean
    Private CurrentPrintTab As TabPage
    ''' <summary>
    ''' Both counters start at zero.
    ''' </summary>
    Private PrintRangePageTotalCount As Integer = 0, PrintRangePageCount As Integer = 0

    Friend WithEvents mnuCreateReport As System.Windows.Forms.MenuItem

    Public Event CloseFormEvent As CloseFormEventEventHandler

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' This builds an empty viewer. Every constructor runs InitializeComponent before FormInit, and
    ''' runs both before any file is loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        FormInit()
    End Sub

    Public Sub New(ByVal FileName As String, ByVal Mode As eFileType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        FormInit()

        ' A Mode other than TextFile or BinaryFile loads nothing and leaves an empty viewer.
        Select Case Mode
            Case frmViewData.eFileType.TextFile
                ShowTextFile(FileName)
            Case frmViewData.eFileType.BinaryFile
                ShowBinaryFile(FileName)
        End Select

    End Sub

    ''' <summary>
    ''' Files load in list order onto one form, so each later file adds to what the earlier ones put
    ''' in the chart and tables.
    ''' </summary>
    Public Sub New(ByVal logFiles As List(Of String))
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        FormInit()

        ' Add data to chart and data lists...
        For Each log As String In logFiles
            ' IndexOf returns the first match, so UpdateLegend runs once, just before the second
            ' file loads. It never runs for a single file, or if the second entry repeats the
            ' first. It runs again for each later repeat of the second entry.
            If logFiles.IndexOf(log) = 1 Then
                UpdateLegend()
            End If

            ' The extension check ignores case. Any file that is neither .XLS nor .LOG is skipped
            ' without a message, and .XLS files go through the text loader.
            If (log.ToUpper.EndsWith(".XLS")) Then
                ShowTextFile(log)
            ElseIf (log.ToUpper.EndsWith(".LOG")) Then
                ShowBinaryFile(log)
            End If
        Next
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose releases the designer components. On the finalizer path other
        ' managed objects may already be gone, so they are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenuVD As System.Windows.Forms.MainMenu
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbZoomBack As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbZoomNext As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPointer As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbLupe As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShowRoller As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbDefaultView As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStatistik As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpIndex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegendTop As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegendBottom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegendLeft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegendHide As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScaleManual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegendRight As System.Windows.Forms.MenuItem
    Friend WithEvents tbbShowHeader As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuShowToolbar As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpChart As System.Windows.Forms.TabPage
    Friend WithEvents mnuYAxis As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLegend As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbbPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSeparator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAddTable As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuShowHour As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowDay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowWeek As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowMonth As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowYear As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSeparator4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbScrollLeft As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbScrollRight As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuSynchFirst As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchHour As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchDay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchMonth As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchYear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchWeek As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSynchReset As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCombine As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReduce As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNotes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefaultView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreviousView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNextView As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNextRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreviousRange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowRange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData As System.Windows.Forms.MenuItem
#End Region

End Class
