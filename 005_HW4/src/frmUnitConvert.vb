''' <summary>
''' Declares a public class whose body holds no fields, methods or event handlers.
''' </summary>
Public Class frmUnitConvert


End Class
