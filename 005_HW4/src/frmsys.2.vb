Partial Public Class frmsys
    Inherits HW4.MyBaseForm

    Private WithEvents Relais1 As uCtrlRelais
    Private WithEvents Relais2 As uCtrlRelais

    'Wird vom Windows Form-Designer benötigt.

    ''' <summary>
    ''' constructor for the current selected device
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Read before InitializeComponent and InitForm, so a later change of selection does not
        ' affect this form.
        Me.INI_Index = Var.StrTrv_.iMem 'current selected Device
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Filename and mode must be set before InitForm, which runs last and may depend on them.
        Me.Data_Filename = ""
        Me.Mode = ePropertyMode.Online

        'set device
        Me.Device = New IxlaVia.HygroLogNT
        ' Called last, so the index, filename, mode and device are already assigned.
        InitForm()
    End Sub

    ''' <summary>
    ''' constructor for a given device
    ''' </summary>
    ''' <param name="index"></param>
    Public Sub New(ByVal index As Int32)
        MyBase.New()
        ' The index is used as given; this constructor does not check it.
        Me.INI_Index = index
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Data_Filename = ""
        Me.Mode = ePropertyMode.Online

        'set device
        Me.Device = New IxlaVia.HygroLogNT
        InitForm()

    End Sub

    ''' <summary>
    ''' constructor for a data file
    ''' </summary>
    ''' <param name="FileName"></param>
    Public Sub New(ByVal FileName As String)
        MyBase.New()
        ' Even for a data file, the index still follows the current selection.
        Me.INI_Index = Var.StrTrv_.iMem
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Data_Filename = FileName
        ' Offline marks the form as working on the saved file instead of the connected device.
        Me.Mode = ePropertyMode.Offline

        'set device
        Me.Device = New IxlaVia.HygroLogNT
        InitForm()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the panels' image references are cleared here, for every disposing value; the Image
        ' objects themselves are not disposed by this code.
        Me.Panel1a.BackgroundImage = Nothing 'nothing
        Me.Panel1b.BackgroundImage = Nothing 'nothing
        Me.Panel1c.BackgroundImage = Nothing 'nothing
        Me.Panel1d.BackgroundImage = Nothing 'nothing
        Me.Panel1e.BackgroundImage = Nothing 'nothing
        Me.Panel1f.BackgroundImage = Nothing 'nothing
        Me.Panel1g.BackgroundImage = Nothing 'nothing
        Me.Panel1h.BackgroundImage = Nothing 'nothing
        Me.Panel1i.BackgroundImage = Nothing 'nothing
        Me.Panel1j.BackgroundImage = Nothing 'nothing
        Me.Panel1k.BackgroundImage = Nothing 'nothing
        Me.Panel1L.BackgroundImage = Nothing 'nothing
        pnlInfo.BackgroundImage = Nothing 'nothing

        ' components is Nothing when the designer added no components, and is only disposed on the
        ' explicit disposing path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class disposes the child controls after this form's own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
