Imports CSharpClasses
Imports System.ComponentModel

Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

    Dim changeLabelX As New Label
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 25 entries, indexes 0 through 24.
    ''' </summary>
    Dim LabelX_LineStyle(24) As Integer

    'Required by the Windows Form Designer

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent, so every designer-created control already exists when
        ' InitMain runs.
        InitMain()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not when called from the
        ' finalizer.
        If disposing Then
            ' components stays Nothing when the designer added no non-visual components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in every case, so the form's window handle and child controls are
        ' still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
