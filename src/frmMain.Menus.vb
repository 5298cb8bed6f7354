' Wires the main window's menus and toolbar to modal dialogs and to a one-shot serial exchange
' with the device. The settings dialogs follow a shared pattern: an Init routine copies form state
' into the dialog, the dialog is shown modally, and an End routine copies values back only when it
' returns OK. The phone list lives in m_strTelefone, which is cleared on load and moved to and
' from frmTelefones by position. The version command opens SerialPort1 from My.Settings, sends a
' text command, waits, reads one reply and shows it, and it closes the progress form on every
' path. The save and write commands store My.Settings values before acting.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only indices 1 to 8 are used, and index 0 stays unset. Load empties them, frmTelefonesInit
    ''' shows them and frmTelefonesEnd overwrites them.
    ''' </summary>
    Public m_strTelefone(8) As String
    Private MSG As New CMsg ' Objeto com informação dos SMS de resposta

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Itens de Menu"
    ''' <summary>
    ''' Edits in frmSerial reach the form only through frmSerialEnd, which runs only on OK, so
    ''' Cancel discards them. The toolbar button repeats this sequence.
    ''' </summary>
    Private Sub SerialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialToolStripMenuItem.Click
        Call frmSerialInit()

        If (frmSerial.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Call frmSerialEnd()
        End If
    End Sub
#End Region ' Itens de Menu
#Region "Sair"
    Private Sub SairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSair.Click
        Me.Close() ' Fecha a janela, depois de verificar se as modificações devem ser gravadas.
    End Sub

#End Region ' Sair
#Region "Barra de Ferramentas"
    Private Sub tsbSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSerial.Click
        Call frmSerialInit()

        If (frmSerial.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Call frmSerialEnd()
        End If
    End Sub
#End Region ' Barra de Ferramentas
#Region "Botoes"
    Private Sub btnChamaTelefones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmTelefones.ShowDialog(Me)
    End Sub
#End Region ' Botões
#Region "Telefones"

    Private Sub tsbTelefones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTelefones.Click
        Call frmTelefonesInit()

        If (frmTelefones.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Call frmTelefonesEnd()
        End If
    End Sub

    Private Sub frmTelefonesInit()
        Dim i As Byte
        Dim myListItem As System.Windows.Forms.ListViewItem

        With frmTelefones
            ' Clearing first keeps repeated openings from stacking rows, so the list holds exactly
            ' eight entries after the loop.
            .lvwTelefones.Items.Clear()

            For i = 1 To 8
                ' The item text is the slot number (1 to 8) and subitem 1 holds the phone.
                ' frmTelefonesEnd reads that subitem back by row position, so the rows must stay
                ' in this order.
                myListItem = New System.Windows.Forms.ListViewItem(i.ToString, m_strTelefone(i))
                myListItem.SubItems.Add(m_strTelefone(i))
                .lvwTelefones.Items.Add(myListItem)
            Next
        End With

    End Sub

    Private Sub frmTelefonesEnd()
        With frmTelefones ' Somente para facilitar a legibilidade do Visual Basic :-) 
            For i As Byte = 1 To 8
                ' Row i-1 maps to slot i. For example, the first row (index 0) fills
                ' m_strTelefone(1). This assumes the dialog still has at least eight rows.
                m_strTelefone(i) = .lvwTelefones.Items(i - 1).SubItems(1).Text
            Next
        End With

    End Sub
#End Region ' Telefones

    Private Sub lvwMsg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#Region "Versao"
    Private Sub tsmVersao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmVersao.Click
        frmProgressBar.Show(Me)
        frmProgressBar.lb1.Text = "Leitura de versao de firmware"
        frmProgressBar.lb2.Text = "Abrindo porta serial..."
        ' The progress values 10, 40, 60 and 100 mark opening, waiting, receiving and closing.
        frmProgressBar.ProgressBar1.Value = 10
        frmProgressBar.Update()
        System.Threading.Thread.Sleep(100)
        ' The port settings are applied only when the port is closed. If it is already open, the
        ' Else branch only reports it, and the port is then closed at the end.
        If SerialPort1.IsOpen = False Then
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.DataBits = 8
            ' The framing is fixed at 8 data bits, no parity and two stop bits. Only the port
            ' name, baud rate and read timeout come from My.Settings.
            SerialPort1.StopBits = IO.Ports.StopBits.Two
            SerialPort1.Handshake = IO.Ports.Handshake.None
            SerialPort1.ReadTimeout = My.Settings.Timeout ' Timeout
            SerialPort1.WriteTimeout = 1000 ' 1s de timeout

            'Verifica se a porta serial esta configurada
            If My.Settings.SerialPort = "" Then
                MsgBox("Porta serial nao configurada!")
                frmProgressBar.Close()
                Exit Sub
            Else
                SerialPort1.PortName = My.Settings.SerialPort
                SerialPort1.BaudRate = My.Settings.BaudRate
                Try
                    SerialPort1.Open()
                Catch ex As Exception
                    MsgBox("Erro ao abrir Porta Serial!")
                    frmProgressBar.Close()
                    Exit Sub
                End Try
                Try
                    ' The busy-wait on BytesToWrite keeps the delays that follow from counting
                    ' time while "VER" is still leaving the output buffer.
                    SerialPort1.Write("VER")
                    Do Until SerialPort1.BytesToWrite = 0
                        System.Threading.Thread.Sleep(1)
                    Loop
                Catch ex As Exception
                    ' If closing also fails, the routine exits without showing the error message.
                    Try
                        SerialPort1.Close()
                    Catch
                        frmProgressBar.Close()
                        Exit Sub
                    End Try
                    MsgBox("Exception. Erro ao enviar comando para o equipamento.")
                    frmProgressBar.Close()
                    Exit Sub
                End Try
                frmProgressBar.lb2.Text = "Aguardando resposta..."
                frmProgressBar.ProgressBar1.Value = 40
                frmProgressBar.Update()
                ' Read returns as soon as any bytes are available, so these pauses give the device
                ' time to send more of its reply before it is collected.
                System.Threading.Thread.Sleep(500)
                frmProgressBar.lb2.Text = "Recebendo resposta..."
                frmProgressBar.ProgressBar1.Value = 60
                frmProgressBar.Update()
                System.Threading.Thread.Sleep(100)
                ' The array has 256 slots but at most 255 chars are read. Unfilled slots stay as
                ' null chars and are passed to MsgBox along with the reply.
                Dim chrAnswer(255) As Char
                Try
                    SerialPort1.ReadTimeout = My.Settings.Timeout ' Timeout
                    SerialPort1.Read(chrAnswer, 0, 255) ' Aguarda resposta
                Catch ex As TimeoutException
                    MsgBox("Timeout. Não recebeu resposta do equipamento.")
                    SerialPort1.Close()
                    frmProgressBar.Close()
                    Exit Sub
                Catch ex As Exception
                    Try
                        SerialPort1.Close()
                    Catch
                        frmProgressBar.Close()
                        Exit Sub
                    End Try
                    MsgBox("RX: Exception")
                    frmProgressBar.Close()
                    Exit Sub
                End Try
                frmProgressBar.lb2.Text = "Fechando porta serial..."
                frmProgressBar.ProgressBar1.Value = 100
                frmProgressBar.Update()
                System.Threading.Thread.Sleep(100)
                frmProgressBar.Close()
                MsgBox(chrAnswer)
            End If
        Else
            MsgBox("Porta Serial esta em uso por outro aplicativo.")
            frmProgressBar.Close()
        End If
        ' This is reached after a successful read and in the already-open branch. The early exits
        ' above return before it.
        SerialPort1.Close()
    End Sub

#End Region ' Versão
#Region "Formulário Principal"
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reload discards unsaved changes to the settings, so the form starts from the stored
        ' values.
        My.Settings.Reload()
        Call frmMainInit()
        Dim cont As Integer

        ' Limpa ListView
        MessageList.Items.Clear()

        For cont = 1 To 8
            m_strTelefone(cont) = ""
        Next

        ' Each of the 32 message slots is reset through MSG and gets a list row whose key, text
        ' and image key are all its number. For example, slot 5 gives "5".
        For cont = 1 To 32
            Call MSG.Clear(cont)
            MessageList.Items.Add(cont.ToString, CStr(cont), CStr(cont))
        Next
    End Sub

#End Region ' Formulário Principal
#Region "Salvar Menu"
    Private Sub tsmSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSalvar.Click
        ' Settings are saved first, so they persist even if the user declines the prompt or
        ' cancels the file dialog.
        My.Settings.Save() 'Salva PIN
        ' Trap run-time errors.
        On Error GoTo Err_tsdSave_Click


        ' Answering Yes falls through with the path still empty. That leads to the Else branch
        ' below, which opens the save dialog with the name "*.gsd".
        If m_strPath = "" Then
            If MsgBox("Ainda não há arquivos selecionados, deseja criar um novo?", MsgBoxStyle.YesNo, "Salvar") = MsgBoxResult.No Then
                Exit Sub
            Else
                ' Salva em um novo arquivo
            End If
        End If

        If m_strPath <> "" Then
            GSDSalva(m_strPath)
        Else
            If m_strPath <> "" Then
                ' Strip out path information and display filename only. 
                Dim fn As String
                fn = Mid(m_strPath, InStrRev(m_strPath, "/"))
                SaveFileDialog1.FileName = fn
            Else
                SaveFileDialog1.FileName = "*.gsd"
            End If
            ' Set default file extension and filetype. 
            'You could also set filters as to what filetypes to look for.
            SaveFileDialog1.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
            SaveFileDialog1.Filter = "QuareLix Files (*.gsd)|*.gsd"
            ' Display save dialog box. 
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen path is kept in m_strPath, so later saves go straight to GSDSalva
                ' without showing the dialog.
                m_strPath = SaveFileDialog1.FileName
                ' Save dialog data to XML file. Passes to save function the 
                ' filename currently in the textbox.
                GSDSalva(m_strPath)

            End If
        End If
        Exit Sub
' Any runtime error after the On Error statement, including one raised in GSDSalva, jumps here and
' shows its number and description.
Err_tsdSave_Click:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
        Exit Sub
    End Sub

#End Region ' Salvar Menu
#Region "Grava Menu"
    Private Sub tsmGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGravar.Click

        ' Abre tela de PIN
        frmPin.txtPin.Text = My.Settings.PIN

        ' The PIN field is prefilled from the settings. Only on OK is the edited PIN stored in
        ' My.Settings and Grava called, so Cancel leaves the stored PIN unchanged.
        If (frmPin.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            My.Settings.PIN = frmPin.txtPin.Text
            Call Grava()
        End If

    End Sub
#End Region ' Grava Menu
End Class
