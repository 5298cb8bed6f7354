' Reads a sectioned text file that the device data was written to in the user's Documents folder,
' fills the phone list and the MSG arrays with it, decodes the raw serial message strings into
' fields, saves to a .gsd file and sends a RUN command over the serial port. ler_temp finds each
' section by reading lines up to its header and then parsing the lines that follow; some sections
' start over from the top of the file, others carry on from where the previous one stopped.
' ler_temp sets contMsg and MSG.m_strMsgSerial, and DesmontaStringDx reads both, so it only gives
' meaningful results after a read. m_strPath is shared between the save handler and whatever
' loaded or saved the file last.
Imports System.IO.Ports
Imports System.IO
Imports System.ComponentModel
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works through the sections in a fixed order: Fones, Permissoes, SMS, MSG, NUM, then OTL and
    ''' CSD or straight to LIN, then the IO sections, Pulso, DXQ and DXA. Any runtime error jumps to
    ''' ErrLer_temp, which stops the rest of the read.
    ''' </summary>
    Private Sub ler_temp()
        On Error GoTo ErrLer_temp

        Dim strFile As String
        Dim linha, bufferA1, bufferMSG As String
        Dim nLinha As Byte
        Dim nMascara As ULong
        Dim cont, nbit As Byte
        Dim numbit, numbit2 As Integer
        Dim nIndice As ULong
        Dim nCont As Byte

        ' If the file is missing, the StreamReader constructor raises an error, and the handler
        ' then finds file still Nothing.
        strFile = FileIO.SpecialDirectories.MyDocuments + "\rxtelviza.txt"
        Dim file As New StreamReader(strFile, System.Text.Encoding.UTF8, False, 4096)
        ' contMsg must start at zero because it is set again on every read.
        contMsg = 0
        ' Busca os telefones dentro de FONES
        UpdateProgressBar("Lendo arquivo...")
        ' InStr matches the header anywhere in a line. If the header is never found, the search
        ' stops at the end of the stream.
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "Fones:") > 0
        UpdateProgressBar("Preenchendo telefones...")
        nLinha = 1
        ' Up to 8 phone lines fill m_strTelefone(1..8). Blank lines are skipped unless they are
        ' the last line of the file.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "Permissoes:" Then Exit Do
            m_strTelefone(nLinha) = linha
            nLinha += 1
            If nLinha > 8 Then GoTo EndFones
        Loop
EndFones:
        ' StreamReader keeps its own read buffer, so after moving the base stream to the start,
        ' the buffer must be discarded. Otherwise the next ReadLine returns stale buffered text
        ' instead of the top of the file.
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        ' Busca as permissoes dentro de P1-P8
        ' Lê os bits do dword e preenche P1-P8 de acordo
        ' P1=bits 1-4 b0 = fone 1, b1=fone2, ... b31=fone 32
        UpdateProgressBar("Lendo arquivo...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "Permissoes:") > 0
        UpdateProgressBar("Lendo arquivo...")
        nLinha = 1
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "SMS:" Then Exit Do
            ' Each Permissoes line is a decimal number read as an unsigned mask. Negative or
            ' non-numeric text raises an error and ends the read in the handler.
            nMascara = Convert.ToUInt64(CDec(linha))
            nbit = 1
            ' Peels off the low bit 32 times. For example, the text 5 sets bit 1 and bit 3 of row
            ' nLinha and clears bits 2 and 4 to 32.
            Do
                ' Exactly UInteger.MaxValue is treated as all 32 bits set, without halving.
                If nMascara = UInteger.MaxValue Then
                    numbit = 1
                Else
                    numbit = nMascara - 2 * Fix(nMascara / 2)
                    nMascara = Fix(nMascara / 2)
                End If
                If numbit = 1 Then
                    MSG.setCheckAt(nbit, nLinha, True)
                Else
                    MSG.setCheckAt(nbit, nLinha, False)
                End If
                nbit += 1
            Loop While nbit <= 32
            nLinha += 1
            If nLinha > 8 Then GoTo EndPermissoes
        Loop
EndPermissoes:
        ' Busca as mensagens dentro de SMS
        UpdateProgressBar("Lendo SMS...")
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "SMS:") > 0
        nLinha = 1
        ' Up to 32 SMS lines go into MSG.m_strMsg(1..32) in order, until the MSG: header.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "MSG:" Then Exit Do
            ' Lines that are empty or a single space fill their slot; contMsg ends at the last
            ' slot that holds a message.
            If linha <> "" And linha <> " " Then contMsg = nLinha
            MSG.m_strMsg(nLinha) = linha
            nLinha += 1
            If nLinha > 32 Then GoTo EndSMS
        Loop
EndSMS:
        ' Busca as mensagens seriais dentro de MSG:
        ' L1=m1-m32 Linha 1
        ' L2=m1-m32 Linha 2
        ' L3=m1-m32 Linha 3
        UpdateProgressBar("Lendo MSG...")
        Dim status As Byte
        Dim nBuffer As Byte
        status = 0
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "MSG:") > 0
        ' Records in the MSG section are read character by character, 13 characters per slot, for
        ' 32 slots.
        nBuffer = 13
        UpdateProgressBar("Lendo nodos...")
        nLinha = 1
        Do
            bufferMSG = ""
            For cont = 1 To nBuffer
                nCont = file.Read
                ' Each record's line break starts the next read. The CR LF after a 13-character
                ' record therefore reads as an empty record, and nLinha -= 1 makes the following
                ' record reuse the same slot.
                If nCont = 13 And cont = 1 Then ' se primeiro caracter de cada linha for 13 (enter)
                    nCont = file.Read
                    If nCont = 10 And cont = 1 Then ' se próximo ficar for 10, trata-se de apenas uma linha vazia. Resposta 12
                        nLinha -= 1
                        status = 1                      ' fica marcado que teve uma linha vazia e não deve tratar o buffer
                        Exit For
                    Else
                        ' A carriage return followed by a space is stored as code 12.
                        ' DesmontaStringDx reads that code at position 5 as a DxNet origin.
                        If nCont = 32 Then
                            bufferMSG += ChrW(12)
                        Else
                            bufferMSG += ChrW(13) & Chr(nCont)           ' caso não seja uma linha vazia concatena a string do buffer
                        End If
                    End If
                Else
                    bufferMSG = bufferMSG & Chr(nCont)           ' caso não seja uma linha vazia concatena a string do buffer
                End If
            Next
            If status <> 1 Then
                MSG.m_strMsgSerial(nLinha) = bufferMSG
            End If
            ' status is cleared each pass, so only the record that hit the empty line is left
            ' unstored.
            status = 0
            nLinha += 1
        Loop While nLinha <= 32

        ' Lê informações dentro de NUM: em ordem sequencial
        ' Verifica se existe algo após NUM em modelagens anteriores

        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "NUM:") > 0
        UpdateProgressBar("Lendo NUM...")
' Lines after NUM: are read until OTL:. Reaching the end of the stream first sends control to the
' LIN section.
PRODUCT_ID:
        linha = file.ReadLine()
        If Not file.EndOfStream And linha = "" Then GoTo PRODUCT_ID
        If linha = "OTL:" Then GoTo OPERATION_PARAMETERS
        ' A file that ends with no OTL: after NUM: skips OTL and CSD and goes on at LIN.
        If file.EndOfStream Then GoTo GET_POS2STRING
        If linha = "1" Then            ' Verifica modelo antigo, até 1.36

        End If
        GoTo PRODUCT_ID

        ' Busca os parametros de operaçao dentro de OTL
OPERATION_PARAMETERS:
        UpdateProgressBar("Lendo OTL...")
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        ' FindBin leaves the reader just past the OTL: line.
        file = FindBin(file, "OTL:")
GET_OTL:
        linha = file.ReadLine()
        If Not file.EndOfStream And linha = "" Then GoTo GET_OTL
        If linha = "CSD:" Then GoTo CSD2STRING
        ' Every non-blank line up to CSD: overwrites m_strOperadora, so the last one is kept.
        m_strOperadora = linha
        GoTo GET_OTL

        ' Busca CSD2String dentro de CSD
CSD2STRING:
        UpdateProgressBar("Lendo CSD...")
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "CSD:") > 0
Get_CSD2STRING:
        ' CSD lines are read until POS:. CInt raises an error into the handler if the first three
        ' characters of a line are not numeric.
        linha = file.ReadLine()
        If Not file.EndOfStream And linha = "" Then GoTo Get_CSD2STRING
        If linha = "POS:" Then GoTo GET_POS2STRING
        bufferA1 = Mid(linha, 1, 3)     ' parte inicial
        numbit = CInt(bufferA1)
        numbit2 = numbit And 1
        numbit2 = numbit And 2
        numbit2 = numbit And 4
        numbit2 = numbit And 8
        bufferA1 = Mid(linha, 5, 3)
        bufferA1 = Mid(linha, 9, 3)
        GoTo Get_CSD2STRING

        ' Busca as linhas dentro de LIN
        ' Divide cada linha em A1, A2, BB e casas decimais
GET_POS2STRING:
        UpdateProgressBar("Lendo LIN...")
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "LIN:") > 0
        ' Up to 32 LIN rows with fixed columns: 1-4, 6-9, 11-14 and the decimal-places digit at
        ' 16. The section ends at MSG:, at Fones: or after row 32.
        nLinha = 1
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "MSG:" Then GoTo EndLIN
            If linha = "Fones:" Then GoTo EndLIN
            linha = removenull(linha)
            bufferA1 = Mid(linha, 1, 4)     ' parte inicial
            ' Val reads only a leading number and gives 0 for text without one. For example, "0012
            ' 0100 0003 2" gives A1 12, A2 100, BB 3 and m_strPt "00,00".
            MSG.m_nA1(nLinha) = Val(bufferA1)
            bufferA1 = Mid(linha, 6, 4)
            MSG.m_nA2(nLinha) = Val(bufferA1)
            bufferA1 = Mid(linha, 11, 4)
            MSG.m_nBB(nLinha) = Val(bufferA1)
            ' A digit other than 0 to 4 at column 16 leaves m_strPt for that row as it was.
            If Mid(linha, 16, 1) = "0" Then                 ' apenas inteiro
                MSG.m_strPt(nLinha) = "0000"
            ElseIf Mid(linha, 16, 1) = "1" Then             ' 1 casa decimal
                MSG.m_strPt(nLinha) = "000,0"
            ElseIf Mid(linha, 16, 1) = "2" Then             ' 2 casas decimais
                MSG.m_strPt(nLinha) = "00,00"
            ElseIf Mid(linha, 16, 1) = "3" Then             ' 3 casas decimais
                MSG.m_strPt(nLinha) = "0,000"
            ElseIf Mid(linha, 16, 1) = "4" Then             ' 4 casas decimais
                MSG.m_strPt(nLinha) = ",0000"
            End If
            nLinha += 1
            If nLinha > 32 Then GoTo EndLIN
        Loop
EndLIN:
        ' Atenção ao status das entradas e saidas e alterá-los na classe
        ' Busca entradas de IO com permissao para liga
        ' EntradaLiga:

        UpdateProgressBar("Lendo IO Liga...")
        Dim IO_IN(32), IO_OUT(32) As Boolean
        ' From here to Pulso, each header is searched for forward from where the previous section
        ' stopped, with no seek. These sections must therefore follow LIN in this order.
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "EntradaLiga:") > 0
        nLinha = 1
        ' Up to 4 EntradaLiga rows, each a 32-bit mask over the inputs. Bit nbit of row nLinha
        ' goes to setCheckAtInOn(nbit, nLinha).
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "EntradaDesliga:" Then GoTo EndEntradaLiga
            nMascara = Convert.ToUInt64(CDec(linha))
            nbit = 1
            Do
                If nMascara = UInteger.MaxValue Then
                    numbit = 1
                Else
                    numbit = nMascara - 2 * Fix(nMascara / 2)
                    nMascara = Fix(nMascara / 2)
                End If
                If numbit = 1 Then
                    MSG.setCheckAtInOn(nbit, nLinha, True)
                    ' An input with any set bit gets origin IO and destination Celular at index
                    ' nbit. DesmontaStringDx later keeps an IO origin when it decodes message
                    ' nbit.
                    MSG.m_strOrigem(nbit) = "IO"
                    MSG.m_strDestino(nbit) = "Celular"
                    IO_IN(nbit) = True
                Else
                    MSG.setCheckAtInOn(nbit, nLinha, False)
                    IO_IN(nbit) = False
                End If
                nbit += 1
            Loop While nbit <= 32
            nLinha += 1
            If nLinha > 4 Then GoTo EndEntradaLiga
        Loop
EndEntradaLiga:
        ' Busca entradas de IO com permissao para desliga
        ' EntradaDesliga:

        UpdateProgressBar("Lendo IO Desliga...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "EntradaDesliga:") > 0
        nLinha = 1
        ' Same mask decoding as EntradaLiga, with up to 4 rows written through setCheckAtInOff.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "SaidaLiga:" Then GoTo EndEntradaDesliga
            nMascara = Convert.ToUInt64(CDec(linha))
            nbit = 1
            Do
                If nMascara = UInteger.MaxValue Then
                    numbit = 1
                Else
                    numbit = nMascara - 2 * Fix(nMascara / 2)
                    nMascara = Fix(nMascara / 2)
                End If
                If numbit = 1 Then
                    MSG.setCheckAtInOff(nbit, nLinha, True)
                    MSG.m_strOrigem(nbit) = "IO"
                    MSG.m_strDestino(nbit) = "Celular"
                    IO_IN(nbit) = True
                Else
                    MSG.setCheckAtInOff(nbit, nLinha, False)
                    IO_IN(nbit) = False
                End If
                nbit += 1
            Loop While nbit <= 32
            nLinha += 1
            If nLinha > 4 Then GoTo EndEntradaDesliga
        Loop
EndEntradaDesliga:
        ' Busca saidas de IO com permissao para liga
        ' SaidaLiga:

        UpdateProgressBar("Lendo IO Saida Liga...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "SaidaLiga:") > 0
        nLinha = 1
        ' SaidaLiga has up to 32 rows, one per output, each a 4-bit mask. The row comes first in
        ' setCheckAtOutOn, the reverse of the input sections.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "SaidaDesliga:" Then GoTo EndSaidaLiga
            linha = removenull(linha)
            nMascara = Convert.ToUInt64(CDec(linha))
            nbit = 1
            Do
                If nMascara = UInteger.MaxValue Then
                    numbit = 1
                Else
                    numbit = nMascara - 2 * Fix(nMascara / 2)
                    nMascara = Fix(nMascara / 2)
                End If
                If numbit = 1 Then
                    ' A set bit marks the destination of slot nLinha as IO. Clear bits leave the
                    ' destination unchanged.
                    MSG.setCheckAtOutOn(nLinha, nbit, True)
                    MSG.m_strDestino(nLinha) = "IO"
                    IO_OUT(nLinha) = True
                Else
                    MSG.setCheckAtOutOn(nLinha, nbit, False)
                    IO_OUT(nLinha) = False
                End If
                nbit += 1
            Loop While nbit <= 4
            nLinha += 1
            If nLinha > 32 Then GoTo EndSaidaLiga
        Loop
EndSaidaLiga:
        ' Busca saidas de IO com permissao para desliga
        ' SaidaDesliga:

        UpdateProgressBar("Lendo IO Saida Desliga...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "SaidaDesliga:") > 0
        nLinha = 1
        ' Same layout as SaidaLiga, with up to 32 rows of 4 bits written through setCheckAtOutOff.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "ContaPulsos:" Then GoTo EndSaidaDesliga
            linha = removenull(linha)
            nMascara = Convert.ToUInt64(CDec(linha))
            nbit = 1
            Do
                If nMascara = UInteger.MaxValue Then
                    numbit = 1
                Else
                    numbit = nMascara - 2 * Fix(nMascara / 2)
                    nMascara = Fix(nMascara / 2)
                End If
                If numbit = 1 Then
                    MSG.setCheckAtOutOff(nLinha, nbit, True)
                    MSG.m_strDestino(nLinha) = "IO"
                    IO_OUT(nLinha) = True
                Else
                    MSG.setCheckAtOutOff(nLinha, nbit, False)
                    IO_OUT(nLinha) = False
                End If
                nbit += 1
            Loop While nbit <= 4
            nLinha += 1
            If nLinha > 32 Then GoTo EndSaidaDesliga
        Loop
EndSaidaDesliga:
        ' Busca saidas de IO com permissao para ContaPulso
        ' ContaPulsos:

        UpdateProgressBar("Lendo IO Conta Pulsos...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "ContaPulsos:") > 0
        nLinha = 1
        ' Up to 4 ContaPulsos values, one per row.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "ContadorRapido:" Then GoTo EndContaPulsos
            ' Each value goes to the first input whose EntradaLiga bit is set in the same row. A
            ' row with no set bit drops its value.
            For nbit = 1 To 32
                If MSG.getCheckAtInOn(nbit, nLinha) Then
                    MSG.setConta(nbit, nLinha, CLng(linha))
                    Exit For
                End If
            Next
            nLinha += 1
            If nLinha > 4 Then GoTo EndContaPulsos
        Loop
EndContaPulsos:

        ' Busca contador rapido
        ' ContadorRapido:

        UpdateProgressBar("Lendo IO Contador Rapido...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "ContadorRapido:") > 0
        nLinha = 1
        ' ContadorRapido holds two lines: an index, then a value.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "Pulso:" Then GoTo EndContadorRapido
            linha = removenull(linha)
            If nLinha = 1 Then
                nIndice = Val(linha)
            ElseIf nLinha = 2 Then
                ' The value is stored only for an index from 1 to 32. Any other index, including 0
                ' from non-numeric text, drops it.
                If nIndice > 0 And nIndice <= 32 Then
                    MSG.m_nCtr(nIndice) = CLng(linha)
                End If
            End If
            nLinha += 1
            If nLinha > 2 Then GoTo EndContadorRapido
        Loop
EndContadorRapido:

        ' Salva pulsos
        ' Pulso:

        UpdateProgressBar("Lendo IO Pulsos...")
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "Pulso:") > 0
        nIndice = 1
        ' Up to 32 Pulso values fill m_nPulso(1..32) in order, until DXQ:. CLng raises an error
        ' into the handler on non-numeric text.
        Do
            linha = file.ReadLine()
            If Not file.EndOfStream And linha = "" Then Continue Do
            If linha = "DXQ:" Then GoTo EndPulso

            linha = removenull(linha)
            MSG.m_nPulso(nIndice) = CLng(linha)
            nIndice += 1
            If nIndice > 32 Then GoTo EndPulso
        Loop
EndPulso:

        'Salva Strings de acesso ao Modem a serem executadas
        ' DXQ:
        UpdateProgressBar("Lendo DXQ...")
        ' The DXQ section is located from the top of the file with FindBin.
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        file = FindBin(file, "DXQ:")
' Characters are read and dropped until one with code 4 or the end of the stream.
GET_DXQ: nCont = file.Read
        If file.EndOfStream Or nCont = 4 Then GoTo EndGetDxq
        GoTo GET_DXQ
EndGetDxq:
        ' One more character after the stop code is read and dropped.
        nCont = file.Read
        ' Busca as respostas dentro de DXA
        UpdateProgressBar("Lendo DXA...")
        file.BaseStream.Seek(0, SeekOrigin.Begin)
        file.DiscardBufferedData()
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, "DXA:") > 0
GET_DXA:
        ' Lines after DXA: are read until one equals OK followed by Chr(2) and Chr(1), with or
        ' without a trailing space, or until the end of the stream.
        linha = file.ReadLine()
        If Not file.EndOfStream And linha = "" Then GoTo GET_DXA
        If linha = "OK" & Chr(2) & Chr(1) Or file.EndOfStream Or linha = "OK" & Chr(2) & Chr(1) & " " Then GoTo End_DXA
        GoTo GET_DXA

        ' Fecha o arquivo temporario e atualiza a tela
End_DXA:
        UpdateProgressBar("Concluido...")
        ' The reader is closed before the delete, so the file is no longer held open.
        file.Close()
        CloseProgressBar()
        ' The temporary file is deleted only after a complete read. On error it is left in place.
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        Exit Sub

ErrLer_temp:
        ' file is Nothing here when opening the file itself failed.
        If file IsNot Nothing Then file.Close()
        frmProgressBar.Close()
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Splits each serial string in MSG.m_strMsgSerial into fixed positions: 4 gives the address, 5
    ''' the origin, 8-9 the variable and 10-11 the value. Stored codes of 32, a space, count as
    ''' zero.
    ''' </summary>
    Private Sub DesmontaStringDx()
        On Error GoTo ErrDesmontaStringDx

        Dim st As String
        Dim nMsg As Byte
        Dim nBuffer As Long
        Dim st1, st2 As Integer

        ' This walks slots 1 to contMsg in order. contMsg is the last slot with a non-blank SMS
        ' line, so blank slots before it are decoded too.
        For nMsg = 1 To contMsg
            ' Each string needs at least 11 characters. Asc of an empty Mid raises an error, which
            ' ends the whole loop in the handler and leaves the later messages undecoded.
            st = MSG.m_strMsgSerial(nMsg)
            ' m_nCjDx is reset to 0 for each message here.
            MSG.m_nCjDx(nMsg) = 0
            If Asc(Mid(st, 4, 1)) = 32 Then
                MSG.m_nEndDx(nMsg) = 0
            ElseIf Asc(Mid(st, 4, 1)) <= 256 Then
                MSG.m_nEndDx(nMsg) = CByte(Asc(Mid(st, 4, 1)))
            Else
                MSG.m_nEndDx(nMsg) = 0
            End If
            ' A space or 0 means Celular and code 12 means DxNet, but an origin already set to IO
            ' is kept. Any other code clears the origin.
            If Asc(Mid(st, 5, 1)) = 32 Or Asc(Mid(st, 5, 1)) = 0 Then
                If MSG.m_strOrigem(nMsg) <> "IO" Then MSG.m_strOrigem(nMsg) = "Celular"
            ElseIf Asc(Mid(st, 5, 1)) = 12 Then
                If MSG.m_strOrigem(nMsg) <> "IO" Then MSG.m_strOrigem(nMsg) = "DxNet"
            Else
                MSG.m_strOrigem(nMsg) = ""
            End If
            ' The destination is set to the opposite side of the origin unless it is already IO.
            ' An empty origin leaves the destination unchanged.
            If MSG.m_strOrigem(nMsg) = "DxNet" Then
                If MSG.m_strDestino(nMsg) <> "IO" Then MSG.m_strDestino(nMsg) = "Celular"
            ElseIf MSG.m_strOrigem(nMsg) = "Celular" Then
                If MSG.m_strDestino(nMsg) <> "IO" Then MSG.m_strDestino(nMsg) = "DxNet"
            End If
            If Asc(Mid(st, 8, 1)) = 32 Then
                st1 = 0
            Else
                st1 = Asc(Mid(st, 8, 1))
            End If
            If Asc(Mid(st, 9, 1)) = 32 Then
                st2 = 0
            Else
                st2 = Asc(Mid(st, 9, 1))
            End If
            ' Positions 8 and 9 form a 16-bit value, low byte first, with spaces counted as zero.
            ' For example, codes 10 and 1 give 10 + 256 = 266, which is above 255 and is stored as
            ' 0.
            nBuffer = st1 + (st2 * 256)
            If nBuffer <= 255 Then
                MSG.m_nVariavel(nMsg) = CByte(nBuffer)
            Else
                MSG.m_nVariavel(nMsg) = 0
            End If
            If Asc(Mid(st, 10, 1)) = 32 Then
                st1 = 0
            Else
                st1 = Asc(Mid(st, 10, 1))
            End If
            If Asc(Mid(st, 11, 1)) = 32 Then
                st2 = 0
            Else
                st2 = Asc(Mid(st, 11, 1))
            End If
            ' Positions 10 and 11 follow the same rule for m_nValor. For example, codes 200 and a
            ' space give 200, while codes 0 and 1 give 256, which is stored as 0.
            nBuffer = st1 + (st2 * 256)
            If nBuffer <= 255 Then
                MSG.m_nValor(nMsg) = CByte(nBuffer)
            Else
                MSG.m_nValor(nMsg) = 0
            End If
        Next

        Exit Sub
ErrDesmontaStringDx:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
    End Sub

    ''' <summary>
    ''' Reads whole lines until one contains str or the stream ends, and returns the same reader
    ''' positioned just after that line. The caller must seek and discard the buffer first if the
    ''' search should start at the top.
    ''' </summary>
    Private Function FindBin(file As StreamReader, str As String) As StreamReader
        Dim linha As String
        Do
            linha = file.ReadLine()
        Loop Until file.EndOfStream Or InStr(linha, str) > 0
        Return file
    End Function

    ''' <summary>
    ''' Asks for a .gsd path, starting in Documents, and writes the configuration with GSDSalva.
    ''' m_strPath is kept so later saves suggest the same name.
    ''' </summary>
    Private Sub tsmSalvarComo_Click(sender As Object, e As EventArgs) Handles tsmSalvarComo.Click
        ' With Resume Next, any failing statement is skipped and the handler continues with the
        ' next one.
        On Error Resume Next

        SaveFileDialog1.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
        If m_strPath <> "" Then
            ' Only the part after the last backslash is suggested. For example, a path ending in
            ' \dados\conf.gsd suggests conf.gsd.
            Dim filename As String = Mid(m_strPath, InStrRev(m_strPath, "\") + 1)
            SaveFileDialog1.FileName = filename
        Else
            SaveFileDialog1.FileName = "*.gsd"
        End If
        SaveFileDialog1.Filter = "QuareLix Files (*.gsd)|*.gsd"
        If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
            m_strPath = SaveFileDialog1.FileName
            GSDSalva(m_strPath)
        Else
            Exit Sub
        End If
        Exit Sub
ErrtsmSalvarComo_Click:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
    End Sub

    ''' <summary>
    ''' Asks for the PIN, prefilled from My.Settings, and keeps what was entered. It then opens the
    ''' serial port and sends RUN with argument 0 using that PIN.
    ''' </summary>
    Private Sub tsmStop_Click(sender As Object, e As EventArgs) Handles tsmStop.Click
        frmPin.txtPin.Text = My.Settings.PIN
        If frmPin.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            My.Settings.PIN = frmPin.txtPin.Text
            ' The progress window opens before the port check, so the failure branch closes it
            ' too.
            OpenProgressBar("Gravando configuração...", 2)
            If OpenPort() Then
                UpdateProgressBar("Colocando em execução...")
                EnviaComando(My.Settings.PIN, "RUN", "0")
                UpdateProgressBar("Fechando porta serial...")
                ' The progress bar is closed before the port, and only the success path calls
                ' ClosePort.
                CloseProgressBar()
                ClosePort()
            Else
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                frmProgressBar.Close()
            End If
        End If

    End Sub

End Class
