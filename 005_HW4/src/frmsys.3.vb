Imports System.Net.NetworkInformation
Imports System.DirectoryServices
Imports MigraDocCore.DocumentObjectModel
Imports System.Security.Cryptography

Imports HW4.clsDeviceTyp
Imports RoFlex
Imports RoFlex.RoGPX

Partial Public Class frmsys
    Inherits MyBaseForm

End Class
