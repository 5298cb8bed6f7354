' Two menu handlers write a new PIN to the device over the serial port, and a separate routine
' writes the current configuration to a text file. The PIN handlers share a fixed order: a
' prefilled PIN dialog, a progress window, opening the port, storing the setting, sending the
' command, then closing the progress window and the port. GSDSalva reads shared form state (baud,
' port, operator, the phone list and the 1-based, 32-entry MSG arrays) and writes it as labelled
' sections in a fixed order. removenull is a standalone string helper.
Imports System.IO
Imports System.Threading
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog opens with the stored PIN already filled in. Any result other than OK leaves both
    ''' the settings and the device unchanged. The progress window is sized to two steps, one for
    ''' each UpdateProgressBar call.
    ''' </summary>
    Private Sub tsmAlteraSenha_Click(sender As Object, e As EventArgs) Handles tsmAlteraSenha.Click
        Dim nRes As Integer
        frmPin.txtPin.Text = My.Settings.PIN
        nRes = frmPin.ShowDialog(Me)
        If nRes = Windows.Forms.DialogResult.OK Then
            ' The new PIN is stored in settings only once the port is open, so a busy port
            ' leaves the old one.
            OpenProgressBar("Gravando configuração...", 2)

            If OpenPort() Then
                My.Settings.PIN = frmPin.txtPin.Text
                UpdateProgressBar("Alterando senha...")
                ' EnviaComando receives the new PIN as both its first and its third argument.
                EnviaComando(My.Settings.PIN, "PIN", My.Settings.PIN)
                UpdateProgressBar("Fechando porta serial...")
                CloseProgressBar()
                ClosePort()
            Else
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                ' The progress window opened above is closed directly here, because
                ' CloseProgressBar is only reached on success.
                frmProgressBar.Close()
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like tsmAlteraSenha, but first asks for confirmation and sends a raw reset string
    ''' before the PIN command. This is why the progress window has three steps.
    ''' </summary>
    Private Sub tsmReset_Click(sender As Object, e As EventArgs) Handles tsmReset.Click
        Dim nRes As Integer

        nRes = MsgBox("Tem certeza que quer resetar sua senha? ", vbQuestion + vbCritical + vbYesNo)
        If nRes = vbNo Then
            Exit Sub
        End If

        frmPin.txtPin.Text = My.Settings.PIN
        nRes = frmPin.ShowDialog(Me)
        If nRes = Windows.Forms.DialogResult.OK Then
            ' The new PIN is stored in settings only once the port is open, so a busy port
            ' leaves the old one.
            OpenProgressBar("Gravando configuração...", 3)

            If OpenPort() Then
                My.Settings.PIN = frmPin.txtPin.Text

                UpdateProgressBar("Apagando senha anterior...")
                ' The reset text goes straight to SerialPort1 rather than through EnviaComando.
                ' The one-second sleep runs on the UI thread, so the form freezes before the PIN
                ' command is sent.
                SerialPort1.Write("RESET_1112")
                Thread.Sleep(1000)
                UpdateProgressBar("Gravando nova senha...")
                EnviaComando(My.Settings.PIN, "PIN", My.Settings.PIN)
                UpdateProgressBar("Fechando porta serial...")
                CloseProgressBar()
                ClosePort()

            Else
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                frmProgressBar.Close()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub lvwMsg_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles MessageList.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Input with no null character is returned as is, including an empty string. Otherwise a copy
    ''' is built that skips every vbNullChar, e.g. "AB" &amp; vbNullChar &amp; "C" gives "ABC".
    ''' </summary>
    Private Function removenull(ByVal strBuffer As String) As String
        Dim strTemp As String
        Dim I As Integer
        If strBuffer.IndexOf(vbNullChar) <> -1 Then
            strTemp = ""
            For I = 0 To strBuffer.Length - 1
                If strBuffer(I) <> vbNullChar Then strTemp = strTemp + strBuffer(I)
            Next
            removenull = strTemp
        Else
            removenull = strBuffer
        End If
    End Function
    Private Function GSDSalva(ByVal pathaux As String) As Boolean
        Dim nPort As Byte
        Dim nLocal As Byte
        Dim nBaud As Integer
        Dim strLine As String
        Dim FileWriter As StreamWriter
        Dim i As Byte
        Dim j As Byte

        ' Any existing file is deleted, so every save rewrites it from scratch.
        If File.Exists(pathaux) Then File.Delete(pathaux)

        FileWriter = My.Computer.FileSystem.OpenTextFileWriter(pathaux, False)


        ' The version string uses Major.Minor.Revision and leaves out Build.
        strLine = "Version: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & vbCrLf & "[Local]"
        FileWriter.WriteLine(strLine)
        ' The baud text maps to its position 0–8 in this list, e.g. "38400" gives 5. Any unlisted
        ' value falls back to 2, the same index as "9600".
        Select Case m_strBaudSerial
            Case "1200"
                nBaud = 0
            Case "2400"
                nBaud = 1
            Case "9600"
                nBaud = 2
            Case "14400"
                nBaud = 3
            Case "19200"
                nBaud = 4
            Case "38400"
                nBaud = 5
            Case "56000"
                nBaud = 6
            Case "57600"
                nBaud = 7
            Case "115200"
                nBaud = 8
            Case Else
                nBaud = 2
        End Select
        strLine = "Port: " & m_strPortaSerial & vbCrLf & "Baud:" & nBaud & vbCrLf & "ConjuntoLocal:0" & vbCrLf & "EnderecoLocal:0"
        FileWriter.WriteLine(strLine)
        strLine = "CSD:" & vbCrLf & "CSDReceive:" & vbCrLf & "CSDRetry:" & vbCrLf & "CSDRetryValue:" & vbCrLf & "CSDTimeout:" & vbCrLf & "CSDTimeoutValue:"
        FileWriter.WriteLine(strLine)
        strLine = "Indice:0" & vbCrLf & "TelefoneOperadora:" & m_strOperadora & vbCrLf & "[ListaTelefones]"
        FileWriter.WriteLine(strLine)
        strLine = ""
        ' Only the non-empty phone entries 1–8 are added, each ending in CRLF. WriteLine then adds
        ' one more line end, so a blank line always follows the list.
        For i = 1 To 8
            If m_strTelefone(i) <> "" Then strLine = strLine + m_strTelefone(i) & vbCrLf
        Next
        FileWriter.WriteLine(strLine)
        strLine = "[Nodos]"
        FileWriter.WriteLine(strLine)
        ' i runs from 0 to 31, but every MSG array is read at i+1. The label is padded to three
        ' digits, e.g. i=7 gives Right("0007",3) = "007".
        For i = 0 To 31
            strLine = "Nodo:" & Strings.Right("000" & i, 3) & vbCrLf & "Origem:" & MSG.m_strOrigem(i + 1) & vbCrLf & "Conjunto:" & MSG.m_nCjDx(i + 1) & vbCrLf & "Endereco:" & MSG.m_nEndDx(i + 1) & vbCrLf & "Var:" & MSG.m_nVariavel(i + 1) & vbCrLf & "Value:" & MSG.m_nValor(i + 1)
            FileWriter.WriteLine(strLine)

            strLine = "VarPos:0" & vbCrLf & "LinA1:" & MSG.m_nA1(i + 1) & vbCrLf & "LinA2:" & MSG.m_nA2(i + 1) & vbCrLf & "LinBB:" & MSG.m_nBB(i + 1) & vbCrLf & "LinPt:" & MSG.m_strPt(i + 1) & vbCrLf & "SMS:" & MSG.m_strMsg(i + 1)
            FileWriter.WriteLine(strLine)
            strLine = "Permissoes:"
            ' Each of the eight permission flags is written as 1 or 0 followed by a comma, so the
            ' line ends with a trailing comma.
            For j = 1 To 8
                strLine = strLine & IIf(MSG.getCheckAt(i + 1, j), 1, 0) & ","
            Next
            FileWriter.WriteLine(strLine)
        Next

        nPort = 5
        ' The embedded vbCrLf values around each fixed number leave blank lines before and after
        ' it.
        strLine = vbCrLf & "[Hardware]" & vbCrLf & nPort & vbCrLf
        FileWriter.WriteLine(strLine)

        nLocal = 200
        strLine = vbCrLf & "[Protocolo]" & vbCrLf & nLocal & vbCrLf
        FileWriter.WriteLine(strLine)

        strLine = "[IO]"    ' Para verificar alteracoes na versao deste arquivo
        FileWriter.WriteLine(strLine)

        ' There is one block per destination: its name, then four output-on flags and four
        ' output-off flags.
        For i = 1 To 32
            strLine = "Destino:" & MSG.m_strDestino(i)
            FileWriter.WriteLine(strLine)

            strLine = "Saida Liga:"
            For j = 1 To 4
                strLine = strLine & IIf(MSG.getCheckAtOutOn(i, j), 1, 0) & ","
            Next
            FileWriter.WriteLine(strLine)

            strLine = "Saida Desliga:"
            For j = 1 To 4
                strLine = strLine & IIf(MSG.getCheckAtOutOff(i, j), 1, 0) & ","
            Next
            FileWriter.WriteLine(strLine)
        Next

        ' Input flags are written transposed. The outer loop runs over the four columns, so there
        ' are four line pairs, each holding 32 flags.
        For j = 1 To 4
            strLine = "Entrada Liga:"
            For i = 1 To 32
                strLine = strLine & IIf(MSG.getCheckAtInOn(i, j), 1, 0) & ","
            Next
            FileWriter.WriteLine(strLine)

            strLine = "Entrada Desliga:"
            For i = 1 To 32
                strLine = strLine & IIf(MSG.getCheckAtInOff(i, j), 1, 0) & ","
            Next
            FileWriter.WriteLine(strLine)
        Next

        ' Pulse counts use the same column layout: four lines of 32 values each.
        For j = 1 To 4
            strLine = "Conta Pulsos:"
            For i = 1 To 32
                strLine += CStr(MSG.getConta(i, j)) & ","
            Next
            FileWriter.WriteLine(strLine)
        Next

        ' Ctr and Pulso are single lines of 32 values, each with a trailing comma.
        strLine = "Ctr:"
        For i = 1 To 32
            strLine += CStr(MSG.m_nCtr(i)) & ","
        Next
        FileWriter.WriteLine(strLine)

        strLine = "Pulso:"
        For i = 1 To 32
            strLine += CStr(MSG.m_nPulso(i)) & ","
        Next
        FileWriter.WriteLine(strLine)

        FileWriter.Close()

        ' The method returns True whenever it finishes. File errors surface as exceptions, not as
        ' False.
        Return True

    End Function


End Class
