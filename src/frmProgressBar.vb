''' <summary>
''' Form class with an empty body; frmMain closes it directly when opening the port fails.
''' </summary>
Public Class frmProgressBar

End Class
