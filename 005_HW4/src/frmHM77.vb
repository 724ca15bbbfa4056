Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports IxlaVia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHM77
    Inherits MyBaseForm

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This starts as False for each new form instance. Because it is an instance field, two open
    ''' forms can be in different modes.
    ''' </summary>
    Private OfflineMode As Boolean

    ''' <summary>
    ''' This starts at 0. If it is used as a zero-based index, 0 already points at the first entry,
    ''' so it cannot also mean "not chosen".
    ''' </summary>
    Private INI_Index As Integer

    ''' <summary>
    ''' Like every Boolean field, this starts as False, so a newly created form counts as unchanged
    ''' until it is set.
    ''' </summary>
    Private DataIsChanged As Boolean   'ob bei Änderungen Speichern abgefragt wird

End Class
