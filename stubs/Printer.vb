' Stand-in for the PowerPacks VB6-compatibility Printer (Microsoft.VisualBasic.PowerPacks), which
' cannot be had here. It is not a printer driver: Print adds a line to the page and EndDoc sends
' the finished page to the stand-in printer, the program's standard output.
Namespace Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    Public Class Printer
        Private m_page As New System.Text.StringBuilder()

        Public Sub Print(ByVal text As String)
            m_page.AppendLine(text)
        End Sub

        Public Sub EndDoc()
            System.Console.Out.Write(m_page.ToString())
            System.Console.Out.Flush()
            m_page.Clear()
        End Sub
    End Class

End Namespace
