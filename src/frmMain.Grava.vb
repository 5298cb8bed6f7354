' Writes the configuration held in the form and in MSG to the device over SerialPort1 as a fixed
' sequence of text commands, each sent as "PIN COMMAND PARAMETER". Grava drives the sequence: it
' opens the port, builds each parameter (bitmasks from MSG check grids, phone numbers, per-message
' text and scaling, and binary frames) and passes it to EnviaComando, which retries until the
' reply contains an 'O'. The first command that fails stops the run, closes the progress window
' and the port, and leaves the commands already sent as they are. The frame builders share the
' Checksum field through calccks, and a progress window counts each step.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every command carries the PIN from settings, so it is checked before the port is touched.
    ''' Each failure branch runs the same steps: close the progress window, close the port, show the
    ''' error and exit, so later commands are never sent.
    ''' </summary>
    Private Sub Grava()
        Dim c As Byte
        Dim d As Byte
        Dim nValor, nValorDesliga As Long
        Dim nPermissao As Double
        ' Len of an empty or missing PIN is 0, so only a four-character PIN gets past this check.
        If Len(My.Settings.PIN) <> 4 Then
            MsgBox("Erro no PIN digitado")
            Exit Sub
        End If
        ' Each UpdateProgressBar call adds one to the bar. The write path below makes 231 calls: 7
        ' fixed commands, 8 PER, 8 TEL, 64 SLG/SDG, 8 ELG/EDG, 4 CTP, 1 CTR, 32 × 4 per-message
        ' commands, DXQ, DXA and the final update. That stays under 350, so Value never goes past
        ' Maximum, which the ProgressBar would reject.
        OpenProgressBar("Gravando configuração...", 350)
        ' The port is closed first so OpenPort always starts from a closed port, even if an
        ' earlier run left it open.
        ClosePort()
        If OpenPort() Then
            UpdateProgressBar("Gravando PIN...")
            If Not EnviaComando(My.Settings.PIN, "PIN", My.Settings.PIN) Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Gravando CSD...")
            If Not EnviaComando(My.Settings.PIN, "CSD", "000 000 000") Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Gravando NUM...")
            If Not EnviaComando(My.Settings.PIN, "NUM", "0") Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If

            UpdateProgressBar("Gravando OTL...")
            If Not EnviaComando(My.Settings.PIN, "OTL", "222") Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Gravando ACK...")
            If Not EnviaComando(My.Settings.PIN, "ACK", Me.MontaACK()) Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Gravando UDX...")
            If Not EnviaComando(My.Settings.PIN, "UDX", "200") Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Gravando PTX...")
            If Not EnviaComando(My.Settings.PIN, "PTX", "0") Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            ' For each of the 8 phones c, the 32 message checkboxes become one bitmask with bit
            ' d-1 set when box d is checked. For example, boxes 1 and 3 checked give 1 + 4 = 5.
            ' The largest value, 2^32 - 1, fits exactly in the Double.
            For c = 1 To 8
                nPermissao = 0
                For d = 1 To 32
                    nPermissao += IIf(MSG.getCheckAt(d, c), 1, 0) * (2 ^ (d - 1))
                Next
                UpdateProgressBar("Gravando PER" & Format(c, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "PER" & Format(c, "00"), nPermissao) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next

            For c = 1 To 8
                UpdateProgressBar("Gravando TEL" & Format(c, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "TEL" & Format(c, "00"), m_strTelefone(c)) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next
            ' For each message c, the four output on/off checkboxes become two 4-bit masks in the
            ' range 0 to 15. For example, outputs 2 and 4 set to switch on give SLG = 2 + 8 = 10.
            For c = 1 To 32
                nValor = 0
                nValorDesliga = 0
                For d = 1 To 4
                    nValor += IIf(MSG.getCheckAtOutOn(c, d), 1, 0) * (2 ^ (d - 1))
                    nValorDesliga += IIf(MSG.getCheckAtOutOff(c, d), 1, 0) * (2 ^ (d - 1))
                Next
                UpdateProgressBar("Gravando SLG" & Format(c, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "SLG" & Format(c, "00"), nValor) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
                UpdateProgressBar("Gravando SDG" & Format(c, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "SDG" & Format(c, "00"), nValorDesliga) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next

            ' This is the same grid read the other way: for each of the 4 inputs d, bit c-1 is set
            ' for every message c whose box is checked. This gives a 32-bit mask per input, which
            ' fits in the Long.
            For d = 1 To 4
                nValor = 0
                nValorDesliga = 0
                For c = 1 To 32
                    nValor += IIf(MSG.getCheckAtInOn(c, d), 1, 0) * (2 ^ (c - 1))
                    nValorDesliga += IIf(MSG.getCheckAtInOff(c, d), 1, 0) * (2 ^ (c - 1))
                Next
                UpdateProgressBar("Gravando ELG" & Format(d, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "ELG" & Format(d, "00"), nValor) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
                UpdateProgressBar("Gravando EDG" & Format(d, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "EDG" & Format(d, "00"), nValorDesliga) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next

            ' Each CTP value is the first getConta above 1 found for that column, scanning
            ' messages 1 to 32. If none is found, it is 1.
            For d = 1 To 4
                nValor = 1
                For c = 1 To 32
                    If MSG.getConta(c, d) > 1 Then
                        nValor = MSG.getConta(c, d)
                        Exit For
                    End If
                Next
                UpdateProgressBar("Gravando CTP" & Format(d, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "CTP" & Format(d, "00"), nValor) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next
            ' Only one CTR command is sent, for the first message with a nonzero counter. For
            ' example, if m_nCtr(5) = 7, the command is "CTR05" with 7. If no counter is set, the
            ' loop ends with c = 33, which is clamped so the command becomes "CTR32" with 0.
            nValor = 0
            For c = 1 To 32
                If MSG.m_nCtr(c) > 0 Then
                    nValor = MSG.m_nCtr(c)
                    Exit For
                End If
            Next
            If c > 32 Then c = 32
            UpdateProgressBar("Gravando CTR" & Format(c, "00") & "...")
            If Not EnviaComando(My.Settings.PIN, "CTR" & Format(c, "00"), nValor) Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            For c = 1 To 32
                UpdateProgressBar("Gravando PLS" & Format(c, "00") & "...")
                If Not EnviaComando(My.Settings.PIN, "PLS" & Format(c, "00"), MSG.m_nPulso(c)) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next
            For c = 1 To 32
                Select Case MSG.m_strMsg(c)
                    ' A message that is a single space is sent as an empty parameter.
                    Case " "
                        UpdateProgressBar("Gravando SMS" & Format(c, "00") & "...")
                        If Not EnviaComando(My.Settings.PIN, "SMS" & Format(c, "00"), "") Then
                            CloseProgressBar()
                            ClosePort()
                            MsgBox("Erro na configuração do TelviZa")
                            Exit Sub
                        End If

                    Case Else
                        UpdateProgressBar("Gravando SMS" & Format(c, "00") & "...")
                        If Not EnviaComando(My.Settings.PIN, "SMS" & Format(c, "00"), MSG.m_strMsg(c)) Then
                            CloseProgressBar()
                            ClosePort()
                            MsgBox("Erro na configuração do TelviZa")
                            Exit Sub
                        End If
                End Select

                Dim i As Byte

                ' InStr gives the 1-based position of the first '#', or 0 when there is none, so
                ' the If is true only when a '#' exists.
                i = InStr(MSG.m_strMsg(c), "#")

                'number of digits of parameters
                If i Then
                    UpdateProgressBar("Gravando POS" & Format(c, "00") & "...")
                    ' The zero-based offset of the '#' is sent as two digits followed by "08". For
                    ' example, "Temp #" has '#' at position 6 and sends "0508".
                    If Not EnviaComando(My.Settings.PIN, "POS" & Format(c, "00"), Format(i - 1, "00") & "08") Then
                        CloseProgressBar()
                        ClosePort()
                        MsgBox("Erro na configuração do TelviZa")
                        Exit Sub
                    End If
                Else
                    UpdateProgressBar("Gravando POS" & Format(c, "00") & "...")
                    If Not EnviaComando(My.Settings.PIN, "POS" & Format(c, "00"), "00 00") Then
                        CloseProgressBar()
                        ClosePort()
                        MsgBox("Erro na configuração do TelviZa")
                        Exit Sub
                    End If
                End If

                UpdateProgressBar("Gravando LIN" & Format(c, "00") & "...")

                ' The three values are each formatted as a sign and three digits ("+000;-000", so
                ' a negative value keeps the width) and joined by spaces. posPT's
                ' decimal-position code follows them.
                If Not EnviaComando(My.Settings.PIN, "LIN" & Format(c, "00"), Format(MSG.m_nA1(c), "+000;-000") & " " & Format(MSG.m_nA2(c), "+000;-000") & " " & Format(MSG.m_nBB(c), "+000;-000") & " " & posPT(c)) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
                UpdateProgressBar("Gravando MSG" & Format(c, "00") & "...")
                ' The binary frame is saved in MSG.m_strMsgSerial before it is sent, so MSG keeps
                ' the exact bytes that were written.
                MSG.m_strMsgSerial(c) = MontaStringDx(c)
                If Not EnviaComando(My.Settings.PIN, "MSG" & Format(c, "00"), MSG.m_strMsgSerial(c)) Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
            Next

            'Gravando DxQ
            UpdateProgressBar("Gravando DXQ...")
            Dim strDxq As String

            strDxq = MontaDXQ()
            If Not EnviaComando(My.Settings.PIN, "DXQ", strDxq) Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If

            UpdateProgressBar("Gravando DXA...")
            Dim strDxa As String

            strDxa = MontaDXA()
            If Not EnviaComando(My.Settings.PIN, "DXA", strDxa) Then
                CloseProgressBar()
                ClosePort()
                MsgBox("Erro na configuração do TelviZa")
                Exit Sub
            End If
            UpdateProgressBar("Terminado.")
            CloseProgressBar()
            ' Switching to run mode is a separate, optional step. It gets its own two-step
            ' progress bar: one update for the command and one for "Terminado."
            If MsgBox("Configuracao gravada. Deseja colocar TelviZa em Modo Execução?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                OpenProgressBar("Gravando configuração...", 2)
                UpdateProgressBar("Colocando em execução...")
                If Not EnviaComando(My.Settings.PIN, "RUN", "1") Then
                    CloseProgressBar()
                    ClosePort()
                    MsgBox("Erro na configuração do TelviZa")
                    Exit Sub
                End If
                UpdateProgressBar("Terminado.")
                CloseProgressBar()
            End If


        Else
            ' OpenPort failed, so no commands were sent. Only the window opened above needs
            ' closing.
            frmProgressBar.Close()
        End If
        ClosePort()
    End Sub
    ''' <summary>
    ''' Turns the decimal mask chosen for message i into the number of digits after the comma. For
    ''' example, "00,00" gives "2". Any mask not listed falls back to "0".
    ''' </summary>
    Private Function posPT(i) As String
        posPT = "0"
        Select Case MSG.m_strPt(i)
            Case "0000"
                posPT = "0"
            Case "000,0"
                posPT = "1"
            Case "00,00"
                posPT = "2"
            Case "0,000"
                posPT = "3"
            Case ",0000"
                posPT = "4"
        End Select
    End Function

    ''' <summary>
    ''' Checksum is a field shared by the three frame builders, so each one resets it to &amp;HFFFF
    ''' before its first calccks call. The two leading bytes are not fed to calccks; only the bytes
    ''' after them are. The checksum is appended low byte first.
    ''' </summary>
    Private Function MontaDXQ() As String
        Checksum = &HFFFF ' Inicializa checksum
        MontaDXQ = ""
        MontaDXQ = MontaDXQ & Chr(&H1) & Chr(&H4) & Chr(0)
        calccks(0)
        MontaDXQ = MontaDXQ & Chr(&HC)
        calccks(&HC)
        MontaDXQ = MontaDXQ & Chr(LoByte(Checksum)) & Chr(HiByte(Checksum))
    End Function
    ''' <summary>
    ''' Built the same way as the DXQ frame, only with different payload bytes.
    ''' </summary>
    Private Function MontaDXA() As String
        Checksum = &HFFFF ' Inicializa checksum
        MontaDXA = ""
        MontaDXA = MontaDXA & Chr(&H2) & Chr(&H4) & Chr(&HA5)
        calccks(&HA5)
        MontaDXA = MontaDXA & Chr(&HFE)
        calccks(&HFE)
        MontaDXA = MontaDXA & Chr(LoByte(Checksum)) & Chr(HiByte(Checksum))
    End Function

    ''' <summary>
    ''' Builds the binary frame for message i. When the message has no origin, the frame is 13 zero
    ''' bytes instead. When it has one, the frame holds a two-byte header, the address, an origin
    ''' code (12 for "DxNet", 0 for "Celular" or "IO", and no byte for any other origin), then 4, 1,
    ''' the variable and the value, each little-endian, and the checksum.
    ''' </summary>
    Public Function MontaStringDx(i As Byte) As String
        Checksum = &HFFFF 'inicializa checksum

        MontaStringDx = ""
        If MSG.m_strOrigem(i) <> "" Then
            ' The header bytes 2 and 10 are appended without calccks, so they are left out of the
            ' checksum.
            MontaStringDx = MontaStringDx & Chr(&H2)
            MontaStringDx = MontaStringDx & Chr(10)
            MontaStringDx = MontaStringDx & Chr(MSG.m_nEndDx(i))
            calccks(MSG.m_nEndDx(i))
            If MSG.m_strOrigem(i) = "DxNet" Then
                MontaStringDx = MontaStringDx & Chr(12)
                calccks(12)
            ElseIf MSG.m_strOrigem(i) = "Celular" Or MSG.m_strOrigem(i) = "IO" Then
                MontaStringDx = MontaStringDx & Chr(0)
                calccks(0)
            End If
            MontaStringDx = MontaStringDx & Chr(4)
            calccks(4)
            MontaStringDx = MontaStringDx & Chr(1)
            calccks(1)
            MontaStringDx = MontaStringDx & Chr(LoByte(MSG.m_nVariavel(i)))
            calccks(LoByte(MSG.m_nVariavel(i)))
            MontaStringDx = MontaStringDx & Chr(HiByte(MSG.m_nVariavel(i)))
            calccks(HiByte(MSG.m_nVariavel(i)))
            MontaStringDx = MontaStringDx & Chr(LoByte(MSG.m_nValor(i)))
            calccks(LoByte(MSG.m_nValor(i)))
            MontaStringDx = MontaStringDx & Chr(HiByte(MSG.m_nValor(i)))
            calccks(HiByte(MSG.m_nValor(i)))
            MontaStringDx = MontaStringDx & Chr(LoByte(Checksum))
            MontaStringDx = MontaStringDx & Chr(HiByte(Checksum))
        Else
            For b = 0 To 12
                MontaStringDx = MontaStringDx & Chr(0)
            Next
        End If
    End Function
    ''' <summary>
    ''' Makes up to three attempts. Each one writes the command, polls until the output buffer is
    ''' empty, waits 100 ms, then reads up to 255 characters with a 3-second timeout. A read timeout
    ''' only moves on to the next attempt, while any other write or read exception returns False at
    ''' once without retrying.
    ''' </summary>
    Private Function EnviaComando(strPin As String, strCmd As String, strParameter As String) As Boolean
        Dim strCommand As String
        Dim i As Integer
        For i = 1 To 3
            Try
                strCommand = strPin & " " & strCmd & " " & strParameter
                SerialPort1.Write(strCommand)
                While SerialPort1.BytesToWrite > 0
                    Thread.Sleep(1)
                End While
            Catch ex As Exception
                MsgBox("Exception. Erro ao enviar comando para o equipamento.")
                Return (False)
            End Try
            Thread.Sleep(100)
            ' The buffer is created again on every pass, so an 'O' from an earlier attempt cannot
            ' count for a later one.
            Dim chrAnswer(255) As Char
            Try
                SerialPort1.ReadTimeout = 3000
                SerialPort1.Read(chrAnswer, 0, 255)
            Catch exTimeout As TimeoutException
                'nada aqui
            Catch ex As Exception
                MsgBox("RX: Exception erro ao ler resposta do telviza")
                Return (False)
            End Try

            ' Any 'O' anywhere in the characters read counts as success. The reply is not parsed
            ' any further.
            If chrAnswer.Contains("O"c) Then
                Return (True)
            End If
        Next
        MsgBox("Timeout. Não recebeu resposta do equipamento.")
        Return (False)
    End Function
    ''' <summary>
    ''' Works like EnviaComando, but sends strCmd as it is, with no PIN prefix. Success means the
    ''' reply contains the first character of strAnswer, since CChar keeps only that character.
    ''' </summary>
    Private Function EnviaBytes(strCmd As String, strAnswer As String) As Boolean
        Dim i As Integer
        For i = 1 To 3
            Try
                SerialPort1.Write(strCmd)
                While SerialPort1.BytesToWrite > 0
                    Thread.Sleep(1)
                End While
            Catch ex As Exception
                MsgBox("Exception. Erro ao enviar comando para o equipamento.")
                Return (False)
            End Try
            Thread.Sleep(100)
            Dim chrAnswer(255) As Char
            Try
                SerialPort1.ReadTimeout = 3000
                SerialPort1.Read(chrAnswer, 0, 255)
            Catch exTimeout As TimeoutException
                'nada aqui
            Catch ex As Exception
                MsgBox("RX: Exception erro ao ler resposta do telviza")
                Return (False)
            End Try
            If chrAnswer.Contains(CChar(strAnswer)) Then
                Return (True)
            End If
        Next
        MsgBox("Timeout. Não recebeu resposta do equipamento.")
        Return (False)
    End Function

    ''' <summary>
    ''' The window is shown modeless and owned by this form. The work runs on the UI thread, so
    ''' Update forces a repaint that would otherwise wait until Grava returns.
    ''' </summary>
    Private Function OpenProgressBar(strText As String, nMax As Integer)
        frmProgressBar.Show(Me)
        frmProgressBar.lb1.Text = strText
        frmProgressBar.lb2.Text = "Abrindo porta serial..."
        frmProgressBar.ProgressBar1.Value = 0
        frmProgressBar.ProgressBar1.Maximum = nMax
        frmProgressBar.Update()
        Thread.Sleep(50)
        Return (True)

    End Function
    ''' <summary>
    ''' Sets the step text and adds one to the bar. The caller's Maximum has to allow for every call
    ''' made.
    ''' </summary>
    Private Function UpdateProgressBar(strText As String)
        frmProgressBar.lb2.Text = strText
        frmProgressBar.ProgressBar1.Value += 1
        frmProgressBar.Update()
        Return (True)
    End Function
    ''' <summary>
    ''' Fills the bar and pauses 100 ms so the final state is visible before the window closes.
    ''' </summary>
    Private Function CloseProgressBar()
        frmProgressBar.lb2.Text = "Finalizado..."
        frmProgressBar.ProgressBar1.Value = frmProgressBar.ProgressBar1.Maximum
        frmProgressBar.Update()
        Thread.Sleep(100)
        frmProgressBar.Close()
    End Function

End Class
