' Declares part of a Windows Forms window. The constructor builds the designer controls and then
' runs setFrmCalc. Dispose releases the designer component container before the base form cleans
' up. Controls are held in WithEvents fields so Handles clauses in this class can bind to their
' events. Other fields hold a unit-conversion dialog reference, a Double and a Byte that starts at
' 1.
#Region "Main Program"

Partial Public Class frmCalc
    Inherits System.Windows.Forms.Form
    '------------------------------------------------------------------------
    '
    '   Program
    '   7/13/00 This program will evaluate values for all of the 2 operating
    '           conditions and display the results.
    '
    '   8/29/04 Change to calculate all unknowns and to use polymorphic
    '           procedures rather than global variables in modules
    '------------------------------------------------------------------------

    Private UnitconvertDialog As frmUnitConvert
    Private strktr_val As Double
    Friend WithEvents mnuExtras As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnitConvert As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Starts at 1 rather than the Byte default of 0, and as a Byte it can hold only 0 to 255.
    ''' </summary>
    Private RBK As Byte = 1

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first so the control fields are created before setFrmCalc
        ' runs; until then they are Nothing.
        setFrmCalc()
    End Sub

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not on the finalizer
        ' path, where they may already have been collected.
        If disposing Then
            ' The Nothing check avoids a NullReferenceException when no component container was
            ' created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the value of disposing, so the form's own window resources
        ' are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes assigning a new object to any of these fields move its Handles-bound event
    ''' handlers to that object.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem100 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem110 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem400 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem600 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem610 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem650 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblNT As System.Windows.Forms.Label
    Friend WithEvents lblMM As System.Windows.Forms.Label
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents LblH As System.Windows.Forms.Label
    Friend WithEvents MenuItem401 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem402 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem403 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem404 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem406 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem407 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem408 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem409 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem410 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem411 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem412 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem413 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem414 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem405 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveCalculation As System.Windows.Forms.ToolBarButton
    Friend WithEvents StartCalculation As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList

#End Region

End Class

#End Region
