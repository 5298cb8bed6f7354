''' <summary>
''' Sends one index value to a device over a serial port after the user confirms a PIN. The send
''' handler builds the outgoing text with frmMain.MontaStringDx from the typed index and the
''' expected reply with frmMain.MontaACK. It then runs a small state machine: ask for the PIN and
''' reopen the port, send and wait for the reply, then fall through to close the port. OpenPort
''' configures SerialPort1 from saved settings. EnviaBytes and EnviaComando share one pattern:
''' write, wait for the buffer to drain, read whatever arrived, and retry up to three attempts in
''' total.
''' </summary>
Public Class frmIndices


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        On Error GoTo Erro
        Dim strMsg1, strMsg2, strMsg As String

        ' Non-numeric text, or a value outside 0 to 255 when narrowed to Byte, raises an error
        ' that jumps to Erro, so nothing is sent.
        Dim Indice As Byte = CInt(Me.txtIndice.Text)

        Dim Estado As Byte

        strMsg2 = frmMain.MontaACK()
        strMsg1 = ""
        strMsg = ""
        Estado = 0

        strMsg1 = frmMain.MontaStringDx(Indice)

Inicio:

        ' States run 0, 1, 2, 4 in order via GoTo Inicio; state 4 does nothing, so control leaves
        ' the Select and reaches Exit_Sub, which closes the port.
        Select Case Estado
            Case 0


                frmPin.txtPin.Text = My.Settings.PIN
                ' The PIN is saved to settings only when the dialog returns OK; any other result
                ' leaves without sending.
                If frmPin.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    My.Settings.PIN = frmPin.txtPin.Text
                Else
                    Call ClosePort()
                    Exit Sub
                End If

                Dim NovoSmartPin As Integer = My.Settings.PIN

                ' The port is closed first because OpenPort returns False when the port is already
                ' open, which would otherwise abort the send.
                Call ClosePort()

                If Not OpenPort() Then
                    MsgBox("Não foi possível abrir a porta de comunicação. Verifique se ela esta corretamente configurada ou se esta em uso por outro aplicativo")
                    Call ClosePort()
                    Exit Sub
                End If

                Estado = 1
                GoTo Inicio
            Case 1

                Estado = 2
                GoTo Inicio
            Case 2
                ' strMsg holds the expected acknowledgement; EnviaBytes compares only its first
                ' character against the reply.
                strMsg = strMsg2

                If Not EnviaBytes(strMsg1, strMsg) Then
                    MsgBox("Falha no comando! Mensagem não foi enviada.", vbCritical, "Erro")
                Else
                    MsgBox("Mensagem Enviada!")
                End If

                Estado = 4
                GoTo Inicio

            Case 4


        End Select

Exit_Sub:
        Call ClosePort()
        Exit Sub

Erro:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, vbCritical, "Erro")
        Call ClosePort()
        Exit Sub

    End Sub

    Private Function OpenPort()

        ' An already open port is left as it is and reported as a failure, so callers must close
        ' it beforehand.
        If Not SerialPort1.IsOpen Then
            'configuracoes da porta serial
            SerialPort1.Parity = System.IO.Ports.Parity.None
            SerialPort1.DataBits = 8
            SerialPort1.StopBits = System.IO.Ports.StopBits.Two
            SerialPort1.Handshake = System.IO.Ports.Handshake.None

            SerialPort1.ReadTimeout = 3000
            SerialPort1.WriteTimeout = 1000

            ' In VB an empty string also equals Nothing, so an empty port name takes this branch
            ' too.
            If My.Settings.SerialPort = Nothing Then
                MsgBox("Porta serial nao configurada!")
                OpenPort = False
                Exit Function
            End If

            SerialPort1.PortName = My.Settings.SerialPort
            SerialPort1.BaudRate = My.Settings.BaudRate

            Try
                SerialPort1.Open()
            Catch ex As Exception
                MsgBox("Erro ao abrir Porta Serial!")
                OpenPort = False
                Exit Function
            End Try
            OpenPort = True
        Else
            OpenPort = False
        End If
    End Function


    Private Function ClosePort()
        SerialPort1.Close()

        ClosePort = True
    End Function

    Private Function EnviaComando(ByVal strPin As String, ByVal strCmd As String, ByVal strParameter As String) As Boolean
        Dim strInput As String
        Dim Count As Integer = 1

TryAgain:
        Try
            strInput = strPin & " " & strCmd & " " & strParameter
            SerialPort1.Write(strInput)

            ' The loop spins until the output buffer drains, so the 100 ms pause below starts
            ' after the whole command has gone out.
            While SerialPort1.BytesToWrite > 0
                Threading.Thread.Sleep(1)
            End While
        Catch ex As Exception
            MsgBox("Exception. Erro ao enviar comando para o equipamento.")
            EnviaComando = False
            Exit Function
        End Try

        Threading.Thread.Sleep(100)

        Dim strOutArray(0 To 255) As Char

        Try
            SerialPort1.ReadTimeout = 3000
            ' A timeout is swallowed, so an empty buffer counts as no acknowledgement and leads to
            ' a retry rather than an error.
            SerialPort1.Read(strOutArray, 0, 255)
        Catch exc As TimeoutException
        Catch ex As Exception
            MsgBox("RX: Exception erro ao ler resposta do telviza")
            EnviaComando = False
            Exit Function
        End Try

        ' The command succeeds if the letter O appears anywhere in the reply. Count starts at 1,
        ' so up to three writes happen before the timeout message.
        If strOutArray.Contains("O"c) Then
            EnviaComando = True
        Else
            Count = Count + 1
            If Count <= 3 Then
                GoTo TryAgain
            Else
                MsgBox("Timeout. Não recebeu resposta do equipamento.")
                EnviaComando = False
            End If
        End If

    End Function

    Private Function EnviaBytes(ByVal strCmd As String, ByVal strAnswer As String) As Boolean
        Dim Count As Integer = 1

TryAgain:
        Try
            SerialPort1.Write(strCmd)

            While SerialPort1.BytesToWrite > 0
                Threading.Thread.Sleep(1)
            End While
        Catch ex As Exception
            MsgBox("Exception. Erro ao enviar comando para o equipamento.")
            EnviaBytes = False
            Exit Function
        End Try

        Threading.Thread.Sleep(100)

        Dim strOutArray(0 To 255) As Char

        Try
            SerialPort1.ReadTimeout = 3000
            SerialPort1.Read(strOutArray, 0, 255)
        Catch exc As TimeoutException
        Catch ex As Exception
            MsgBox("RX: Exception erro ao ler resposta do telviza")
            EnviaBytes = False
            Exit Function
        End Try

        ' CChar keeps only the first character of strAnswer; that character anywhere in the buffer
        ' counts as an acknowledgement.
        If strOutArray.Contains(CChar(strAnswer)) Then
            EnviaBytes = True
        Else
            Count = Count + 1
            If Count <= 3 Then
                GoTo TryAgain
            Else
                MsgBox("Timeout. Não recebeu resposta do equipamento.")
                EnviaBytes = False
            End If
        End If

    End Function

    Private Sub btnReceber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceber.Click


    End Sub
End Class
