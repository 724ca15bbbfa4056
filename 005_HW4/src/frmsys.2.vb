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
        CType(Me.Panel1a, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1b, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1c, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1d, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1e, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1f, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1g, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1h, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1i, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1j, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1k, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(Me.Panel1L, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing
        CType(pnlInfo, System.Windows.Forms.Control).BackgroundImage = Nothing 'nothing

        ' components is Nothing when the designer added no components, and is only disposed on the
        ' explicit disposing path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class disposes the child controls after this form's own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
