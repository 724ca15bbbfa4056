' Declares part of a Windows Forms window that derives from HW4.MyBaseForm: its menu items,
' labels, text boxes, combo boxes, check boxes, buttons and two binding sources, along with a few
' private state fields. The Dispose override releases the component container before handing
' cleanup to the base form. Every control and the Device field are declared WithEvents, so any
' method of this class can handle their events through a Handles clause.
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAWD
    Inherits HW4.MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True), and
        ' only if the container was created; a finalizer call skips this step.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the base form still releases its own resources when
        ' components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents tsmExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDeviceID As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceDescription As System.Windows.Forms.Label
    Friend WithEvents txtDeviceDescription As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFix1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblFdaId As System.Windows.Forms.Label
    Friend WithEvents lblFdaDate As System.Windows.Forms.Label
    Friend WithEvents lblHWVersionData As System.Windows.Forms.Label
    Friend WithEvents lblHWVersion As System.Windows.Forms.Label
    Friend WithEvents MFGBinding As System.Windows.Forms.BindingSource
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPressureConst As System.Windows.Forms.Label
    Friend WithEvents cbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents txtPressureConst As System.Windows.Forms.TextBox
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents cbInterval As System.Windows.Forms.ComboBox
    Friend WithEvents ProtokollErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdID As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdDate As System.Windows.Forms.Label
    Friend WithEvents SerienummerÄndernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeasureBinding As System.Windows.Forms.BindingSource
    Friend WithEvents cbAWMode As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents llChangeAddress As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddressData As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents cbHumiLimit As System.Windows.Forms.CheckBox
    Friend WithEvents btAdopt As System.Windows.Forms.Button

    REM #############################################################################
    REM # PRIVATE MEMBERS
    REM #############################################################################
#Region "Private Members"
    ''' <summary>
    ''' As a WithEvents field, setting Device to another instance detaches Handles-bound handlers
    ''' from the previous one, and setting it to Nothing detaches them all.
    ''' </summary>
    Private WithEvents Device As IxlaVia.AWD

    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private OfflineMode As Boolean

    ''' <summary>
    ''' Starts at 0 until code assigns it.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Starts as False, so the form counts as unchanged until code sets it.
    ''' </summary>
    Private DataIsChanged As Boolean

#End Region

End Class
