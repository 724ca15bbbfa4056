' Part of a partial form class, derived from MyBaseForm, that declares the form's per-instance
' state and its control references. The five plain fields at the top hold a filename, a mode, an
' index, a string and a device-info value for use by the rest of the class. Every control field is
' declared WithEvents, so any method in the class can subscribe to its events with a Handles
' clause. With Option Strict Off, late binding and implicit narrowing conversions compile here
' without error.
Option Strict Off
Option Explicit On
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing


Partial Public Class frmAdjust
	Inherits MyBaseForm
	
#Region " Windows Form Designer generated code "
	''' <summary>
	''' Scalar state is held in fields rather than controls, so it stays available even when the
	''' related controls are hidden or cleared.
	''' </summary>
	Dim Data_Filename As String
	Dim Mode As ePropertyMode
	Dim INI_Index As Integer 'Array Index
	Dim DPtoRH As String
	Dim DeviceInfo As stDeviceInfo
	
	''' <summary>
	''' Each WithEvents field rebinds its Handles subscriptions whenever it is reassigned, so
	''' replacing a control instance keeps its handlers attached.
	''' </summary>
	Friend WithEvents GroupBoxDP As System.Windows.Forms.GroupBox
	Friend WithEvents LblUnitDP As System.Windows.Forms.Label
	Friend WithEvents TxtRefDp As System.Windows.Forms.TextBox
	Friend WithEvents LblRefDp As System.Windows.Forms.Label
	Friend WithEvents lblDP_F3 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F2 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F1 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F4 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F7 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F6 As System.Windows.Forms.Label
	Friend WithEvents lblDP_F5 As System.Windows.Forms.Label
	''' <summary>
	''' Radio buttons are mutually exclusive only among siblings in the same parent container, so
	''' the container they are placed in decides which choices exclude each other.
	''' </summary>
	Friend WithEvents RBtOffset_DP As System.Windows.Forms.RadioButton
	Friend WithEvents RBtGain_DP As System.Windows.Forms.RadioButton
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents RB_ICE As System.Windows.Forms.RadioButton
	Friend WithEvents RB_Water As System.Windows.Forms.RadioButton
	Friend WithEvents lblDp As System.Windows.Forms.Label
	Friend WithEvents RBGain_H As System.Windows.Forms.RadioButton
	Friend WithEvents RBOffset_H As System.Windows.Forms.RadioButton
	Friend WithEvents RBGain_T As System.Windows.Forms.RadioButton
	Friend WithEvents RBOffset_T As System.Windows.Forms.RadioButton
	
	''' <summary>
	''' Non-control components registered with this container can be disposed together with it.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Friend WithEvents PanelButton As System.Windows.Forms.Panel
	''' <summary>
	''' The progress bar throws ArgumentOutOfRangeException if Value is set outside its Minimum to
	''' Maximum range.
	''' </summary>
	Friend WithEvents PBaarWr As System.Windows.Forms.ProgressBar
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
	''' <summary>
	''' MainMenu and MenuItem are the older menu classes; the menu appears only once it is assigned
	''' to the form's Menu property.
	''' </summary>
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents MenuItem100 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem110 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem111 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem120 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem400 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem430 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem600 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem610 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem650 As System.Windows.Forms.MenuItem
	Friend WithEvents PnlNavi As System.Windows.Forms.Panel
    ''' <summary>
    ''' These seven check boxes, numbered 1 to 7, match the fourteen labels below, which hold one
    ''' MW1 and one MW2 label for each number.
    ''' </summary>
    Friend WithEvents CkBx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl1MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl1MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl3MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl2MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl4MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl7MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl6MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl5MW1 As System.Windows.Forms.Label
    Friend WithEvents Lbl7MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl6MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl5MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl4MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl3MW2 As System.Windows.Forms.Label
    Friend WithEvents Lbl2MW2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Neither dialog does anything until ShowDialog is called, and the chosen path is valid only
    ''' when the result is DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents lblInfoProg As System.Windows.Forms.Label
    ''' <summary>
    ''' This timer raises Tick on the UI thread, so its handler can update controls directly; it
    ''' stays idle until it is enabled or started.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents CBxCalc_3 As System.Windows.Forms.ComboBox
	Friend WithEvents CBxPress_3 As System.Windows.Forms.ComboBox
	Friend WithEvents lblFCalc_3 As System.Windows.Forms.Label
#End Region
	
    
End Class
