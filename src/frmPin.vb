''' <summary>
''' Form class with an empty body; frmMain shows it modally and reads the PIN from txtPin.
''' </summary>
Public Class frmPin

End Class
