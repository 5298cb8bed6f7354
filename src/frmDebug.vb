''' <summary>
''' Declares the frmDebug class with an empty body, adding no members here.
''' </summary>
Public Class frmDebug

End Class
