' Loads a .gsd configuration text file into the form's fields and the MSG object, and handles the
' main toolbar buttons. GSDCarrega finds each section by rewinding the stream and discarding the
' reader's buffer before scanning for its header. Within a section, values are read by position,
' line by line, usually as the text after the last colon. The Open and New handlers fill or reset
' the shared state (m_strPath, m_strTelefone, MSG) and the message list. The device commands first
' confirm the PIN through frmPin, then call OpenPort, EnviaComando and ClosePort.
Imports System.IO
Imports System.Text
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the file at pathaux into serial settings, operator, phone list, up to 32 node
    ''' messages, I/O flags, counters and pulses, then clears unused message slots. It returns True
    ''' whenever it reaches the end. Any parse error, such as CInt on a non-digit, propagates to the
    ''' caller, and the reader is then left open.
    ''' </summary>
    Private Function GSDCarrega(ByVal pathaux As String) As Boolean
        Dim Str As String
        Dim posDosPontos As Integer

        Dim I As Byte, J As Byte, K As Byte
        Dim velocidade As Integer
        Dim fim As Integer

        ' A single reader serves every section; each later search rewinds BaseStream and calls
        ' DiscardBufferedData, because otherwise ReadLine would keep returning buffered text from
        ' the old position.
        Dim objFile As New StreamReader(pathaux, System.Text.Encoding.UTF8, False, 4096)
        objFile.BaseStream.Seek(0, SeekOrigin.Begin)

        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "[Local]") <= 0)
        Str = objFile.ReadLine
        ' The port is the trimmed text after the last colon of the first line after [Local]. It is
        ' only taken when no port is already set.
        posDosPontos = InStrRev(Str, ":")
        If (m_strPortaSerial = "") Then
            m_strPortaSerial = Trim(Mid(Str, posDosPontos + 1))
        End If
        Str = objFile.ReadLine
        ' Only the last character of the line is used as a speed index. For example, a line ending
        ' in "4" maps to "19200". An index above 8 falls back to "9600", and a non-digit makes
        ' CInt raise an error.
        velocidade = CInt(Strings.Right(Str, 1))
        Select Case (velocidade)
            Case 0
                Str = "1200"
            Case 1
                Str = "2400"
            Case 2
                Str = "9600"
            Case 3
                Str = "14400"
            Case 4
                Str = "19200"
            Case 5
                Str = "38400"
            Case 6
                Str = "56000"
            Case 7
                Str = "57600"
            Case 8
                Str = "115200"
            Case Else
                Str = "9600"
        End Select
        m_strBaudSerial = Str
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        Str = objFile.ReadLine
        posDosPontos = InStrRev(Str, ":")
        ' After the port and speed lines, ten more lines are read, so the operator comes from the
        ' twelfth line after [Local]. Unlike the port, it is not trimmed.
        m_strOperadora = Mid(Str, posDosPontos + 1)

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "[Hardware]") <= 0)
        If (objFile.EndOfStream) Then
            Str = 1
        Else
            Str = objFile.ReadLine
        End If

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "[Protocolo]") <= 0)
        If (objFile.EndOfStream) Then
            Str = 1
        Else
            Str = objFile.ReadLine
        End If

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "[ListaTelefones]") <= 0)
        ' Phone numbers go into slots 1 to 8. The loop stops early on a blank line or the
        ' "[Nodos]" header.
        I = 1
        Do
            Str = objFile.ReadLine
            If (Str = "" Or Str = "[Nodos]") Then
                Exit Do
            End If

            m_strTelefone(I) = Str
            I += 1
        Loop While I <= 8

        ' Skips blank lines, so Str holds the first non-blank line and the node loop below can
        ' start.
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (Str = "")

        I = 0
        Do While objFile.EndOfStream = False And (Str <> "") And (I < 32)
            I += 1
            Str = objFile.ReadLine
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_strOrigem(I) = Mid(Str, posDosPontos + 1)
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            ' Val reads the leading number after the colon, and non-numeric text gives 0. CjDx and
            ' EndDx are clamped to 0–15, Variavel to 0–63 and Valor to 0–255. For example,
            ' "Variavel: 80" is stored as 63.
            If (Val(Mid(Str, posDosPontos + 1)) < 0) Then
                MSG.m_nCjDx(I) = 0
            ElseIf (Val(Mid(Str, posDosPontos + 1)) > 15) Then
                MSG.m_nCjDx(I) = 15
            Else
                MSG.m_nCjDx(I) = Val(Mid(Str, posDosPontos + 1))
            End If
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            If (Val(Mid(Str, posDosPontos + 1)) < 0) Then
                MSG.m_nEndDx(I) = 0
            ElseIf (Val(Mid(Str, posDosPontos + 1)) > 15) Then
                MSG.m_nEndDx(I) = 15
            Else
                MSG.m_nEndDx(I) = Val(Mid(Str, posDosPontos + 1))
            End If
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            If (Val(Mid(Str, posDosPontos + 1)) < 0) Then
                MSG.m_nVariavel(I) = 0
            ElseIf (Val(Mid(Str, posDosPontos + 1)) > 63) Then
                MSG.m_nVariavel(I) = 63
            Else
                MSG.m_nVariavel(I) = Val(Mid(Str, posDosPontos + 1))
            End If
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            If (Val(Mid(Str, posDosPontos + 1)) < 0) Then
                MSG.m_nValor(I) = 0
            ElseIf (Val(Mid(Str, posDosPontos + 1)) > 255) Then
                MSG.m_nValor(I) = 255
            Else
                MSG.m_nValor(I) = Val(Mid(Str, posDosPontos + 1))
            End If
            Str = objFile.ReadLine
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_nA1(I) = Val(Mid(Str, posDosPontos + 1))
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_nA2(I) = Val(Mid(Str, posDosPontos + 1))
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_nBB(I) = Val(Mid(Str, posDosPontos + 1))
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_strPt(I) = Mid(Str, posDosPontos + 1)
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_strMsg(I) = Mid(Str, posDosPontos + 1)

            ' The check line holds single-character flags separated by commas. Searching starts at
            ' position 2, and each comma found yields the one character just before it. For
            ' "1,0,1," the commas at 2, 4 and 6 give "1", "0" and "1". At most 8 flags are read,
            ' and a last flag with no comma after it is skipped.
            Str = objFile.ReadLine
            posDosPontos = 1
            J = 1
            Do
                posDosPontos = InStr(posDosPontos + 1, Str, ",")
                If (posDosPontos = 0) Then
                    Exit Do
                End If
                MSG.setCheckAt(I, J, Mid(Str, posDosPontos - 1, 1))
                J += 1
            Loop While J <= 8
        Loop

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "[IO]") <= 0)
        K = 0
        ' Each destination takes three lines: the name, four output-on flags and four output-off
        ' flags. The loop ends on 32 destinations, end of file, or a blank output-off line.
        Do While objFile.EndOfStream = False And (Str <> "") And (K < 32)
            K += 1
            Str = objFile.ReadLine
            posDosPontos = InStrRev(Str, ":")
            MSG.m_strDestino(K) = Mid(Str, posDosPontos + 1)
            Str = objFile.ReadLine
            '================= OUTPUT ON =================
            posDosPontos = 1
            J = 1
            Do
                posDosPontos = InStr(posDosPontos + 1, Str, ",")
                If (posDosPontos = 0) Then
                    Exit Do
                End If
                MSG.setCheckAtOutOn(K, J, Mid(Str, posDosPontos - 1, 1))
                J += 1
            Loop While J <= 4
            '================= OUTPUT OFF =================
            Str = objFile.ReadLine
            posDosPontos = 1
            J = 1
            Do
                posDosPontos = InStr(posDosPontos + 1, Str, ",")
                If (posDosPontos = 0) Then
                    Exit Do
                End If
                MSG.setCheckAtOutOff(K, J, Mid(Str, posDosPontos - 1, 1))
                J += 1
            Loop While J <= 4
        Loop

        J = 0
        ' The condition tests the last line read. So the input pairs are only read when the [IO]
        ' loop above stopped at its count of 32, not on a blank line. Each pair holds up to 32
        ' on-flags and 32 off-flags for input J.
        Do While objFile.EndOfStream = False And (Str <> "") And (J < 4)
            J += 1
            '================= INPUT ON =================
            Str = objFile.ReadLine
            posDosPontos = 1
            K = 1
            Do
                posDosPontos = InStr(posDosPontos + 1, Str, ",")
                If (posDosPontos = 0) Then
                    Exit Do
                End If
                MSG.setCheckAtInOn(K, J, Mid(Str, posDosPontos - 1, 1))
                K += 1
            Loop While K <= 32
            '================= INPUT OFF =================
            Str = objFile.ReadLine
            posDosPontos = 1
            K = 1
            Do
                posDosPontos = InStr(posDosPontos + 1, Str, ",")
                If (posDosPontos = 0) Then
                    Exit Do
                End If
                MSG.setCheckAtInOff(K, J, Mid(Str, posDosPontos - 1, 1))
                K += 1
            Loop While K <= 32
        Loop

        ' Slots 1 to 4 of CtrUsado are used, one per counter line. A slot becomes True when any of
        ' its 32 values is greater than 1.
        Dim CtrUsado(4) As Boolean
        J = 0
        Do While objFile.EndOfStream = False And (Str <> "") And (J < 4)
            J += 1
            Str = objFile.ReadLine
            posDosPontos = 1
            K = 1
            Do
                If (K = 1) Then
                    ' The first value follows the colon and the rest follow commas. Each value
                    ' runs up to the next comma. For "C:0,5," the colon at 2 and the comma at 4
                    ' give Mid(Str, 3, 1) = "0". All 32 values need a trailing comma, otherwise
                    ' fim is 0, Mid gets a negative length and an error is raised.
                    posDosPontos = InStr(posDosPontos + 1, Str, ":")
                Else
                    posDosPontos = InStr(posDosPontos + 1, Str, ",")
                End If
                fim = InStr(posDosPontos + 1, Str, ",")
                MSG.setConta(K, J, CLng(Mid(Str, posDosPontos + 1, fim - 1 - posDosPontos)))
                If (CLng(Mid(Str, posDosPontos + 1, fim - 1 - posDosPontos)) > 1) Then
                    CtrUsado(J) = True
                End If
                K += 1
            Loop While K <= 32
        Loop
        ' The entradaUsada flags are only overwritten when more than one counter line was read.
        If (J > 1) Then
            entradaUsada1 = CtrUsado(1)
            entradaUsada2 = CtrUsado(2)
            entradaUsada3 = CtrUsado(3)
            entradaUsada4 = CtrUsado(4)
        End If

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "Ctr:") <= 0)
        ' The "Ctr:" line is only parsed when it is not the last line of the file, because the
        ' test is EndOfStream rather than the match. Only the first positive value is stored, at
        ' its own index K, and it also sets entradaUsada1.
        If (objFile.EndOfStream = False) Then
            posDosPontos = 1
            K = 1
            Do
                If (K = 1) Then
                    posDosPontos = InStr(posDosPontos + 1, Str, ":")
                Else
                    posDosPontos = InStr(posDosPontos + 1, Str, ",")
                End If
                fim = InStr(posDosPontos + 1, Str, ",")
                If (CLng(Mid(Str, posDosPontos + 1, fim - 1 - posDosPontos)) > 0) Then
                    MSG.m_nCtr(K) = CLng(Mid(Str, posDosPontos + 1, fim - 1 - posDosPontos))
                    entradaUsada1 = True
                    Exit Do
                End If
                K += 1
            Loop While K <= 32
        End If

        objFile.BaseStream.Seek(0, SeekOrigin.Begin)
        objFile.DiscardBufferedData()
        Do
            Str = objFile.ReadLine
        Loop While objFile.EndOfStream = False And (InStr(Str, "Pulso:") <= 0)
        ' Unlike the Ctr search, this checks the match itself, so a "Pulso:" line at the end of
        ' the file is still read. All 32 values are stored and need trailing commas, as above.
        If (InStr(Str, "Pulso:") > 0) Then
            posDosPontos = 1
            K = 1
            Do
                If (K = 1) Then
                    posDosPontos = InStr(posDosPontos + 1, Str, ":")
                Else
                    posDosPontos = InStr(posDosPontos + 1, Str, ",")
                End If
                fim = InStr(posDosPontos + 1, Str, ",")
                MSG.m_nPulso(K) = CLng(Mid(Str, posDosPontos + 1, fim - 1 - posDosPontos))
                K += 1
            Loop While K <= 32
        End If

        For I = I + 1 To 32
            MSG.Clear(I)
        Next

        objFile.Close()
        Return True
    End Function

    Private Sub frmSerialInit()
        ' Copies the working port and speed into the user settings; CInt raises an error if the
        ' speed text is not numeric.
        My.Settings.SerialPort = m_strPortaSerial
        My.Settings.BaudRate = CInt(m_strBaudSerial)
    End Sub
    Private Sub frmSerialEnd()
        ' Does the reverse of frmSerialInit, restoring the working port and speed from settings.
        m_strPortaSerial = My.Settings.SerialPort
        m_strBaudSerial = CStr(My.Settings.BaudRate)
    End Sub

    Private Sub tsbAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAbrir.Click
        ' An error here or inside GSDCarrega shows a message box, and Resume Next continues with
        ' the statement after the failing one. So a failed load still runs lvwMsgFillAll and keeps
        ' the new m_strPath.
        On Error GoTo Erro
        If (m_strPath <> "") Then
            Dim mr As MsgBoxResult
            mr = MsgBox("Certifique-se se o arquivo corrente foi salvo." & vbCrLf & "Deseja continuar?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "Atenção")
            If (mr = MsgBoxResult.No) Then
                Exit Sub
            End If
            ' Proposes the current file's name, taken as the text after the last backslash, so the
            ' dialog reopens on it.
            OpenFileDialog1.FileName = Mid(m_strPath, InStrRev(m_strPath, "\") + 1)
        Else
            OpenFileDialog1.FileName = "*.gsd"
        End If
        OpenFileDialog1.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "QuareLix Files (*.gsd)|*.gsd"
        If (OpenFileDialog1.ShowDialog = DialogResult.OK) Then
            m_strPath = OpenFileDialog1.FileName
            ' The placeholder "*.gsd" set above is not a real file, so loading is skipped if it
            ' comes back unchanged.
            If (m_strPath <> "*.gsd") Then
                GSDCarrega(m_strPath)
                lvwMsgFillAll()
            End If
        End If
        Exit Sub
Erro:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Erro")
        Resume Next
    End Sub

    Private Sub tsmTelefones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTelefones.Click
        If (frmTelefones.ShowDialog(Me) = DialogResult.OK) Then
            frmTelefonesEnd()
        End If
    End Sub

    Private Sub tsbNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNovo.Click
        ' A Byte is enough here, since the loops below only count 1 to 32.
        Dim Nr As Byte

        If (m_strPath <> "") Then
            Dim resp As MsgBoxResult
            ' Yes saves the settings and the current file, Cancel aborts, and No goes on without
            ' saving.
            resp = MsgBox("Deseja salvar as alterações?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel, "Atenção")
            If (resp = MsgBoxResult.Yes) Then
                My.Settings.Save()
                GSDSalva(m_strPath)
            ElseIf (resp = MsgBoxResult.Cancel) Then
                Exit Sub
            End If
        End If
        ' Resets the form, empties the 8 phone slots, and rebuilds MessageList with 32 items. Each
        ' item uses its number as key, text and image key, matching the 32 MSG slots cleared
        ' alongside.
        frmMainInit()
        MessageList.Items.Clear()
        For Nr = 1 To 8
            m_strTelefone(Nr) = ""
        Next
        For Nr = 1 To 32
            MSG.Clear(Nr)
            MessageList.Items.Add(Nr.ToString, CStr(Nr), CStr(Nr))
        Next
    End Sub

    Private Sub tsbLer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbLer.Click
        On Error GoTo Erro

        ' The PIN dialog is prefilled from settings. On OK, the typed PIN is saved back before Ler
        ' runs, so later commands reuse it.
        frmPin.txtPin.Text = My.Settings.PIN
        If (frmPin.ShowDialog(Me) = DialogResult.OK) Then
            My.Settings.PIN = frmPin.txtPin.Text
            Ler()
        End If
        Exit Sub
Erro:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Erro")
        Resume Next
    End Sub

    Private Sub tsbRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRun.Click
        frmPin.txtPin.Text = My.Settings.PIN
        If (frmPin.ShowDialog(Me) = DialogResult.OK) Then
            My.Settings.PIN = frmPin.txtPin.Text
            OpenProgressBar("Gravando configuração...", 2)
            ' If the port cannot be opened, the progress window is closed directly instead of
            ' through CloseProgressBar. The user is then told the port is busy.
            If (OpenPort()) Then
                UpdateProgressBar("Colocando em execução...")
                ' Sends RUN with "1"; tsbStop_Click follows the same sequence with "0".
                EnviaComando(My.Settings.PIN, "RUN", "1")
                UpdateProgressBar("Fechando porta serial...")
                CloseProgressBar()
                ClosePort()
            Else
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                frmProgressBar.Close()
            End If
        End If
    End Sub

    Private Sub tsbStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStop.Click
        frmPin.txtPin.Text = My.Settings.PIN
        If (frmPin.ShowDialog(Me) = DialogResult.OK) Then
            My.Settings.PIN = frmPin.txtPin.Text
            OpenProgressBar("Gravando configuração...", 2)
            If (OpenPort()) Then
                UpdateProgressBar("Colocando em execução...")
                EnviaComando(My.Settings.PIN, "RUN", "0")
                UpdateProgressBar("Fechando porta serial...")
                CloseProgressBar()
                ClosePort()
            Else
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                frmProgressBar.Close()
            End If
        End If
    End Sub

    Private Sub tsmDebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDebug.Click
        frmPin.txtPin.Text = My.Settings.PIN
        ' Unlike Run and Stop, the PIN typed here is not written back to settings. The dialog only
        ' has to return OK for the debug window to open.
        If (frmPin.ShowDialog(Me) = DialogResult.OK) Then
            frmDebug.Show()
        End If
    End Sub

    Private Sub tsmSinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSinal.Click
        frmPin.txtPin.Text = My.Settings.PIN
        ' The signal-level window is also shown without a modal wait, after the PIN dialog returns
        ' OK.
        If (frmPin.ShowDialog(Me) = DialogResult.OK) Then
            frmNivelSinal.Show()
        End If
    End Sub

    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
    End Sub

    Private Sub tsbImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImprimir.Click
        ' Printing is handed entirely to PrintDoc.
        PrintDoc()
    End Sub
End Class
