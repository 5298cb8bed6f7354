' Builds a plain-text settings report and sends it to the printer through the VB6-compatible
' Printer object, then wires the form's menu items for printing and the about box. PrintDoc writes
' a version header, a 32-row message table with eight permission marks per row, eight phone
' numbers and an optional operator phone, then ends the document.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub PrintDoc()
        ' Any runtime error while printing jumps to L0, which skips EndDoc and shows the error
        ' number and description in a message box.
        On Error GoTo L0
        Dim i As Byte, j As Byte, strTmp As String
        Dim Prt As New Printing.Compatibility.VB6.Printer
        Prt.Print(vbTab & " ")
        ' The version is shown as Major.Minor.Revision, leaving out the Build part.
        Prt.Print(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "QuareLix Version: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        Prt.Print(vbTab & " ")
        Prt.Print(vbTab & " ")
        Prt.Print(vbTab & "Parametrizações CSD: ")
        Prt.Print(vbTab & " ")
        Prt.Print(vbTab & "Hardware:")
        Prt.Print(vbTab & vbTab & "TelviZa I/O")
        Prt.Print(vbTab & " ")

        Prt.Print(vbTab & "Lista de Mensagens: ")
        Prt.Print(vbTab & "Índice               Origem         Cj.Dx    End.Dx     Var     Val      Lin.A1   Lin.A2   Lin.BB    Lin.Pt             Permissões                       Mensagem")
        ' This second header row numbers the eight permission columns that the inner loop fills.
        Prt.Print(vbTab & "                                                                                                                                                        01 02 03 04  05 06 07 08           ")

        For i = 1 To 32
            strTmp = ""
            ' Each row gets "X   " for a set permission and " -   " for an unset one, in order 1
            ' to 8.
            For j = 1 To 8
                ' Permissões
                If (MSG.getCheckAt(i, j)) Then
                    strTmp = strTmp & "X   "
                Else
                    strTmp = strTmp & " -   "
                End If
            Next j
            ' One tab-separated line per message index combines MSG's arrays at index i with the
            ' permission marks built above.
            Prt.Print(vbTab & Format(Str(i), "  00") & vbTab & vbTab & MSG.m_strOrigem(i) & vbTab & vbTab & MSG.m_nCjDx(i) & vbTab & MSG.m_nEndDx(i) & vbTab & MSG.m_nVariavel(i) & vbTab & MSG.m_nValor(i) & vbTab & MSG.m_nA1(i) & vbTab & MSG.m_nA2(i) & vbTab & MSG.m_nBB(i) & vbTab & MSG.m_strPt(i) & vbTab & " " & strTmp & vbTab & MSG.m_strMsg(i))
        Next i
        Prt.Print(vbTab & " ")
        Prt.Print(vbTab & " ")

        Prt.Print(vbTab & "Lista de Telefones:")
        Prt.Print(vbTab & "Índice               Telefones")
        For i = 1 To 8
            Prt.Print(vbTab & Format(Str(i), "  00") & vbTab & vbTab & m_strTelefone(i))
        Next i
        Prt.Print(vbTab & " ")

        ' The operator phone line is printed only when a value is set.
        If (Me.m_strOperadora <> "") Then
            Prt.Print(vbTab & "Telefone Operadora: " & Me.m_strOperadora)
        End If

        Prt.Print(vbTab & " ")

        ' EndDoc sends everything printed so far to the printer as one job.
        Prt.EndDoc()
        Exit Sub
L0:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
    End Sub

    Private Sub tsmImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmImprimir.Click
        PrintDoc()

    End Sub

    Private Sub SobreQuareLixToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreQuareLixToolStripMenuItem.Click
        AboutBox1.ShowDialog(Me)
    End Sub

    Private Sub TópicosDeAjudaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TópicosDeAjudaToolStripMenuItem.Click

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose runs in Finally, so it still happens if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
