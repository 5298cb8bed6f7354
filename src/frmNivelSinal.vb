''' <summary>
''' Form class declared with an empty body; it adds no members or handlers.
''' </summary>
Public Class frmNivelSinal

End Class
