' Holds the designer-managed part of a form derived from MyBaseForm: the fields for its controls,
' its disposal logic and a few private state fields. Dispose releases the components container
' first and then hands over to the base form's own disposal. The WithEvents control fields let
' event handlers in other parts of this partial class attach through Handles clauses.
Imports System.ComponentModel
Imports IxlaVia
Imports RoChart

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHL20
    Inherits MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call; when disposing is False, the
        ' call comes from finalization and managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in both cases, so the base form's own cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control object moves any Handles-bound
    ''' event handlers onto that object.
    ''' </summary>
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtFix2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFix1 As System.Windows.Forms.TextBox
    Friend WithEvents SensorQualityBinding As System.Windows.Forms.BindingSource
    Friend WithEvents tsmProtokoll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblDeviceID As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblFdaId As System.Windows.Forms.Label
    Friend WithEvents lblFdaDate As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbDisplay As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdID As System.Windows.Forms.Label
    Friend WithEvents lblFWUpdDate As System.Windows.Forms.Label
    Friend WithEvents SerienummerÄndernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuAbout As ToolStripMenuItem
    Friend WithEvents cbLCDTimeout As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents llUpdateTime As LinkLabel
    Friend WithEvents Label30 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents btAdopt As Button

#Region "Variablen"

    ''' <summary>
    ''' Starts as False until some code sets it.
    ''' </summary>
    Private OfflineMode As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private INI_Index As Integer                                    'index
    ''' <summary>
    ''' Starts as False, so a freshly created form reports no pending changes.
    ''' </summary>
    Private DataIsChanged As Boolean                                'gibt an, ob eine Aenderung der Properties vorliegt

#End Region

End Class
