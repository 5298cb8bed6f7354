''' <summary>
''' Fills the about box on load, showing the application's product name and its version prefixed
''' with "Versão ".
''' </summary>
Public Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Versão " & My.Application.Info.Version.ToString
    End Sub

End Class
