Imports System.Net.NetworkInformation
Imports System.DirectoryServices
Imports MigraDocCore.DocumentObjectModel
Imports System.Security.Cryptography


Partial Public Class frmsys
    Inherits MyBaseForm

End Class
