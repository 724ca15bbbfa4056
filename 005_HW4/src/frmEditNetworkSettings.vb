' Dialog for editing one network interface's name, DHCP flag, IP address, subnet mask and gateway.
' The data constructor fills the labels from the language file and the controls from the passed
' interface info. It then wires change handlers through the control tree so that any edit sets
' DataIsChanged. When the form closes for any reason, the current control values are copied into
' the public properties, which the caller reads afterwards. The button gives an OK result only if
' something was edited.
Imports System.Windows.Forms

Public Class frmEditNetworkSettings


#Region "VARIABLES"

    ''' <summary>
    ''' Set by HandleControlChange on the first edit and never reset; it decides whether Button1
    ''' returns OK.
    ''' </summary>
    Dim DataIsChanged As Boolean
#End Region

#Region "Properites"



    ''' <summary>
    ''' These properties are filled only in FormClosing, so they are meaningful after the form has
    ''' closed; before that they hold Nothing or False.
    ''' </summary>
    Public Property IpAddress() As String
        Get
            Return _IpAddress
        End Get
        Set(ByVal Value As String)
            _IpAddress = Value
        End Set
    End Property
    Private _IpAddress As String

    Public Property SubNetMask() As String
        Get
            Return _SubNetMask
        End Get
        Set(ByVal Value As String)
            _SubNetMask = Value
        End Set
    End Property
    Private _SubNetMask As String


    Public Property GateWay() As String
        Get
            Return _GateWay
        End Get
        Set(ByVal Value As String)
            _GateWay = Value
        End Set
    End Property
    Private _GateWay As String


    Public Property NetName() As String
        Get
            Return _NetName
        End Get
        Set(ByVal Value As String)
            _NetName = Value
        End Set
    End Property
    Private _NetName As String

    Public Property EnableDhcp() As Boolean
        Get
            Return _EnableDhcp
        End Get
        Set(ByVal Value As Boolean)
            _EnableDhcp = Value
        End Set
    End Property
    Private _EnableDhcp As Boolean
#End Region

#Region "Constructors"
    ''' <summary>
    ''' This constructor sets no language text, loads no data and attaches no change handlers, so
    ''' DataIsChanged stays False and the button never returns OK.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


    Public Sub New(ByVal setting As DalreFen.InterfaceInfo)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000001")
        Me.Label1.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000002")
        Me.ckbDhcp.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000003")
        Me.Label2.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000004")
        Me.Label3.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000005")
        Me.Label4.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000006")
        Me.Label5.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000007")
        Me.Button1.Text = Var.INI.ReadLanguageFile("[form.frmEditNetworkSettings]", "000008")
        
        ' The controls are filled before AddHandlerToControls runs, so these assignments do not
        ' fire the change handlers and do not count as edits.
        Me.lblMac.Text = setting.MAC
        Me.ckbDhcp.Checked = setting.DHCP
        Me.txtName.Text = setting.NetName
        ' The address values are shown via ToString, and the edited values are handed back as
        ' plain strings without parsing.
        Me.txtIpAddress.Text = setting.IpAdress.ToString
        Me.txtSubNetMask.Text = setting.SubNetMask.ToString
        Me.txtGateWay.Text = setting.GateWay.ToString

        ' Add any initialization after the InitializeComponent() call.
        AddHandlerToControls(Me)

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Runs on every close path, including the title-bar close, so the properties always reflect
    ''' the last control state even when the result is not OK; the caller should check DialogResult
    ''' before applying them.
    ''' </summary>
    Private Sub frmEditNetworkSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.IpAddress = txtIpAddress.Text
        Me.SubNetMask = txtSubNetMask.Text
        Me.GateWay = txtGateWay.Text
        Me.NetName = txtName.Text
        Me.EnableDhcp = ckbDhcp.Checked
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' With no edit, DialogResult stays unset and Close gives the caller a Cancel result, so
        ' unchanged settings are not reported as accepted.
        If DataIsChanged Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Sub


    ''' <summary>
    ''' Add Change Handler to all controls
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)

        ' Text controls and IP address controls get TextChanged, check boxes get CheckedChanged,
        ' and the listed container types are searched recursively; other controls such as labels
        ' and buttons are ignored.
        For Each TempControl In TempControl.Controls
            If TypeOf TempControl Is TextBox Or _
           TypeOf TempControl Is MaskedTextBox Or _
           TypeOf TempControl Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf TempControl Is CheckBox Then
                AddSpecialHandlerCheckBox(TempControl)
            ElseIf TypeOf TempControl Is IPAddressControlLib.IPAddressControl Then

                ' The IP address control is matched in its own branch ahead of the container
                ' types, so its inner parts are not searched.
                AddSpecialHandlerIPAddressControl(TempControl)
            ElseIf TypeOf TempControl Is Panel Or _
            TypeOf TempControl Is GroupBox Or _
            TypeOf TempControl Is TabControl Or _
            TypeOf (TempControl) Is TabPage Or _
            TypeOf TempControl Is SplitContainer Or _
            TypeOf (TempControl) Is FlowLayoutPanel Or _
           TypeOf (TempControl) Is TableLayoutPanel Then
                AddHandlerToControls(TempControl)
            End If
        Next TempControl
    End Sub

    ''' <summary>
    ''' Add Special Handler for IpAddressControls
    ''' </summary>
    Private Sub AddSpecialHandlerIPAddressControl(ByVal TempControl As IPAddressControlLib.IPAddressControl)
        AddHandler TempControl.TextChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' Add Spezial Handler for Checkboxes
    ''' </summary>
    ''' <param name="TempControl">control change</param>
    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' Shared by every wired event; it only raises the flag and does not record which field
    ''' changed.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)
        DataIsChanged = True
    End Sub

#End Region

End Class
