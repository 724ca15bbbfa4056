Option Strict Off
Option Explicit On
Imports MigraDocCore
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Styles
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Shading
Imports RoChart
Imports System.Math
Imports System.Windows.Forms.Form

Partial Public Class frmsys
    Inherits HW4.MyBaseForm
#Region "Variables"
    ''' <summary>
    ''' Data_Filename is Nothing until a file name is assigned.
    ''' </summary>
    Dim Data_Filename As String

#End Region

#Region "Properties"

    ''' <summary>
    ''' Mode starts at the zero value of ePropertyMode until assigned.
    ''' </summary>
    Private Mode As ePropertyMode
    ''' <summary>
    ''' OptionProbe is declared without a size, so it is Nothing until an array is assigned or
    ''' ReDim'd. Indexing it earlier throws a NullReferenceException.
    ''' </summary>
    Private OptionProbe() As uCtrlProbe
    ''' <summary>
    ''' A Byte holds only 0 to 255, so any index kept here must stay within that range.
    ''' </summary>
    Private OpcIndex As Byte
    ''' <summary>
    ''' DeviceLock starts as False until code sets it.
    ''' </summary>
    Private DeviceLock As Boolean

#End Region

    ''' <summary>
    ''' INI_Index starts at 0 until assigned.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Device is Nothing until assigned, so any member access on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Device As IxlaVia.HygroLogNT

    ''' <summary>
    ''' A ComboBox raises SelectedIndexChanged both when the user picks an entry and when code sets
    ''' SelectedIndex or SelectedItem. Any handler on cbBacklight therefore also runs while the form
    ''' fills or resets the list, not only on a user choice.
    ''' </summary>
    Friend WithEvents cbBacklight As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A Button raises Click only while it is Enabled and Visible. Setting btAdopt.Enabled to False
    ''' is enough to keep any handler tied to it from running.
    ''' </summary>
    Friend WithEvents btAdopt As System.Windows.Forms.Button
    Friend WithEvents lblBacklight As System.Windows.Forms.Label

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every Friend WithEvents control below can be reassigned from elsewhere in the assembly.
    ''' Handlers declared with Handles then move to the new control, so the old instance stops
    ''' raising into this form. Dropping WithEvents from any of them breaks each Handles clause that
    ''' names it.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in the parent's z-order. The docking
    ''' order of SplitterY and the panels beside it decides which panel the user widens or narrows
    ''' by dragging, and reordering the Controls collection changes that.
    ''' </summary>
    Friend WithEvents SplitterY As System.Windows.Forms.Splitter
    ''' <summary>
    ''' A TreeView raises BeforeSelect and AfterSelect whenever the selected node changes, including
    ''' when code assigns SelectedNode. SelectedNode is Nothing while no node is chosen, so a
    ''' handler must test it before reading its Text, Tag or children.
    ''' </summary>
    Friend WithEvents TrvSYS As System.Windows.Forms.TreeView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelTrv As System.Windows.Forms.Panel
    Friend WithEvents Panel1b As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox's MaxLength, 32767 characters by default, limits only what the user types. Text
    ''' assigned from code is not cut to that length.
    ''' </summary>
    Friend WithEvents TxBName As System.Windows.Forms.TextBox
    Friend WithEvents LblCip As System.Windows.Forms.Label
    Friend WithEvents TxBCip As System.Windows.Forms.TextBox
    Friend WithEvents TxBAdr As System.Windows.Forms.TextBox
    Friend WithEvents LblAdr As System.Windows.Forms.Label
    Friend WithEvents LblCompany As System.Windows.Forms.Label
    Friend WithEvents TxBCompany As System.Windows.Forms.TextBox
    Friend WithEvents LblCountry As System.Windows.Forms.Label
    Friend WithEvents TxBCountry As System.Windows.Forms.TextBox
    Friend WithEvents TxBTown As System.Windows.Forms.TextBox
    Friend WithEvents LblTel As System.Windows.Forms.Label
    Friend WithEvents TxBTel As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Clicking a button whose DialogResult is set closes a form shown with ShowDialog and returns
    ''' that value. Without it, a Click handler on BtnCancel or BtnOK has to close the form itself.
    ''' </summary>
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting Checked from code raises CheckedChanged exactly as a user click does. With
    ''' ThreeState False, the default, CheckState is only Checked or Unchecked.
    ''' </summary>
    Friend WithEvents ChBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents LblHeader1a As System.Windows.Forms.Label
    ''' <summary>
    ''' Each unit combo box has an empty Items list until code fills it. SelectedIndex stays -1 and
    ''' SelectedItem stays Nothing until an entry is chosen, so code that reads a unit must handle
    ''' the unselected case.
    ''' </summary>
    Friend WithEvents cmbUnitHumidity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitConcentration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitAbsHumi As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitEnthalpie As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitPressure As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnitTemperature As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectNr As System.Windows.Forms.Label
    Friend WithEvents lblMaxZ As System.Windows.Forms.Label
    Friend WithEvents lblBText As System.Windows.Forms.Label
    Friend WithEvents LblResultSnr As System.Windows.Forms.Label
    Friend WithEvents LblResultRelease As System.Windows.Forms.Label
    Friend WithEvents lblSnr As System.Windows.Forms.Label
    Friend WithEvents lblRelease As System.Windows.Forms.Label
    Friend WithEvents LblResultGName As System.Windows.Forms.Label
    Friend WithEvents lblGName As System.Windows.Forms.Label
    Friend WithEvents lblHeader1b As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    ''' <summary>
    ''' StatusBar1 shows the Text of StatusBarPanel1 only while ShowPanels is True. With ShowPanels
    ''' False it shows its own Text property and hides the panel.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A GroupBox is a container, so radio buttons placed directly in the same GroupBox form one
    ''' exclusive group. Moving a radio button to another container takes it out of that group.
    ''' </summary>
    Friend WithEvents GrpBF1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBF2 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBF3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' A LinkLabel raises LinkClicked when its link area is clicked. Code bound to LinkClicked does
    ''' not run for clicks outside the LinkArea, so shrinking LinkArea shrinks the clickable part.
    ''' </summary>
    Friend WithEvents LLblsendNew As System.Windows.Forms.LinkLabel
    Friend WithEvents LblNewResult As System.Windows.Forms.Label
    Friend WithEvents LblNow As System.Windows.Forms.Label
    Friend WithEvents LLbl_newAdr As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectNr_result As System.Windows.Forms.Label
    Friend WithEvents lbl1cInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that is not in Items.
    ''' SelectedIndex is then -1 even though Text is not empty. Only DropDownList limits CBx1c to
    ''' its listed entries.
    ''' </summary>
    Friend WithEvents CBx1c As System.Windows.Forms.ComboBox
    Friend WithEvents LLblSim As System.Windows.Forms.LinkLabel
    Friend WithEvents CBxAl As System.Windows.Forms.CheckBox
    Friend WithEvents CBx1cSys As System.Windows.Forms.CheckBox
    Friend WithEvents CBx1cTaste As System.Windows.Forms.CheckBox
    Friend WithEvents lbl1cTon As System.Windows.Forms.Label
    Friend WithEvents lbl1cTitle As System.Windows.Forms.Label
    Friend WithEvents lbl1dInfo As System.Windows.Forms.Label
    Friend WithEvents CBx1dVis As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl1High As System.Windows.Forms.Label
    Friend WithEvents CBx1dHigh As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl1dVis As System.Windows.Forms.Label
    Friend WithEvents Lbl1d100 As System.Windows.Forms.Label
    Friend WithEvents Lbl1d0 As System.Windows.Forms.Label
    Friend WithEvents lbl1dKontrast As System.Windows.Forms.Label
    ''' <summary>
    ''' TrackBar1d.Value must stay between Minimum and Maximum, which are 0 and 10 by default.
    ''' Assigning 11 under those defaults throws ArgumentOutOfRangeException. Scroll fires only on
    ''' user moves, while ValueChanged also fires when code sets Value.
    ''' </summary>
    Friend WithEvents TrackBar1d As System.Windows.Forms.TrackBar
    Friend WithEvents CBx1dAutoChange As System.Windows.Forms.CheckBox
    Friend WithEvents CBx1dTrend As System.Windows.Forms.CheckBox
    Friend WithEvents CBx1dDisp As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl1dIntervall As System.Windows.Forms.Label
    Friend WithEvents LLbl1d As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl1dTitle As System.Windows.Forms.Label
    Friend WithEvents LLbl1egr As System.Windows.Forms.LinkLabel
    Friend WithEvents LLbl1erot As System.Windows.Forms.LinkLabel
    Friend WithEvents Lbl1eTitle As System.Windows.Forms.Label
    Friend WithEvents ChkBx1fclose2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBx1fclose1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl1fTitle As System.Windows.Forms.Label
    Friend WithEvents lbl1g_protocol As System.Windows.Forms.Label
    Friend WithEvents Lbl1gRS As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gDBit_result As System.Windows.Forms.Label
    Friend WithEvents lbl1gSBit As System.Windows.Forms.Label
    Friend WithEvents lbl1gDBit As System.Windows.Forms.Label
    Friend WithEvents lbl1gPar As System.Windows.Forms.Label
    Friend WithEvents lbl1gBaud As System.Windows.Forms.Label
    Friend WithEvents Lbl1gTitle As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoRBt1i2 As System.Windows.Forms.Label
    Friend WithEvents lbl_InfoRBt1i1 As System.Windows.Forms.Label
    Friend WithEvents lbl1iModTitle As System.Windows.Forms.Label
    Friend WithEvents lblMem100 As System.Windows.Forms.Label
    Friend WithEvents lblMem0 As System.Windows.Forms.Label
    Friend WithEvents lblMemVis As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar.Value must lie between Minimum and Maximum, which are 0 and 100 by default.
    ''' Assigning 101 under those defaults throws ArgumentOutOfRangeException. A count of 37 out of
    ''' 50 has to be scaled to 74 before it is assigned.
    ''' </summary>
    Friend WithEvents PBar1i As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl1iMem_rest_result As System.Windows.Forms.Label
    Friend WithEvents lbl1iMem_result As System.Windows.Forms.Label
    Friend WithEvents lbl1iMemMAX_result As System.Windows.Forms.Label
    Friend WithEvents lbl1iSerieNr_Answere As System.Windows.Forms.Label
    ''' <summary>
    ''' RBt1i1 and RBt1i2 are radio buttons. If they share one container, checking one clears the
    ''' other.
    ''' </summary>
    Friend WithEvents RBt1i2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Switching between the two buttons raises CheckedChanged on both of them, once for the one
    ''' cleared and once for the one set. A handler shared by RBt1i1 and RBt1i2 therefore runs twice
    ''' per switch and should read Checked before acting.
    ''' </summary>
    Friend WithEvents RBt1i1 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl1iName_SerieNr As System.Windows.Forms.Label
    Friend WithEvents lbl1iMem_rest As System.Windows.Forms.Label
    Friend WithEvents lbl1iMem As System.Windows.Forms.Label
    Friend WithEvents lbl1iMemMAX As System.Windows.Forms.Label
    Friend WithEvents lbl1iTitle As System.Windows.Forms.Label
    Friend WithEvents lbl1jExPower_answere As System.Windows.Forms.Label
    Friend WithEvents lbl1jExPower As System.Windows.Forms.Label
    Friend WithEvents lbl1j100 As System.Windows.Forms.Label
    Friend WithEvents lbl1j0 As System.Windows.Forms.Label
    Friend WithEvents lblVis1j As System.Windows.Forms.Label
    Friend WithEvents CBx1j As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' PBar1j keeps the same range rule as PBar1i. Any value written to it must first be clamped or
    ''' scaled into its Minimum to Maximum span, or the assignment throws.
    ''' </summary>
    Friend WithEvents PBar1j As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl1jPower As System.Windows.Forms.Label
    Friend WithEvents lbl1jTitle As System.Windows.Forms.Label

End Class
