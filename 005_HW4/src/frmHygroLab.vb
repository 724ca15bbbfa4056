Imports IxlaVia
Imports System.ComponentModel


Partial Public Class frmHygroLab : Inherits MyBaseForm
  ''' <summary>
  ''' Like the other Boolean fields below, this starts as False until it is set.
  ''' </summary>
  Private PasswordEntered As Boolean
  Private OfflineMode As Boolean

  ''' <summary>
  ''' The Integer fields here start at zero until they are assigned.
  ''' </summary>
  Private INI_Index As Integer
  Private DataIsChanged As Boolean
  Private TimeDeviation As Integer

  Private CurrentProbe As Integer


#Region " Konstanten "
#End Region

#Region " Variablen "
#End Region

#Region " Eigenschaften "
#End Region

#Region " Ereignishandler "
#End Region

End Class
