''' <summary>
''' Declares the frmEditaTelefone class with an empty body, adding no members here.
''' </summary>
Public Class frmEditaTelefone

End Class
