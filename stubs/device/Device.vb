' Stand-in for the I/O controller that the program writes to and reads from over the serial line
' (the device itself cannot be had here). It opens the other end of the line, takes a request as
' ended when the line has been idle for a few tens of milliseconds, keeps what it is told and
' answers from what it keeps. Every answer goes out padded with spaces to whole frames of 255
' chars, since each read of the program asks for exactly 255. Each request is logged on standard
' output, so that a run can see what reached the device.
Imports System.IO.Ports
Imports System.Text
Imports System.Text.RegularExpressions

Module Device
    Private Const Versao As String = "I/O stand-in, firmware 1.0"
    Private ReadOnly Comando As New Regex("^(\S*) (PIN|CSD|NUM|OTL|ACK|UDX|PTX|DXQ|DXA|RUN|(?:PER|TEL|SLG|SDG|ELG|EDG|CTP|CTR|PLS|SMS|POS|LIN|MSG)\d\d) (.*)$", RegexOptions.Singleline)
    Private ReadOnly Guardado As New Dictionary(Of String, String)
    Private m_nCtr As String = "0"

    Sub Main(ByVal args() As String)
        Dim port As New SerialPort(args(0))
        port.Encoding = Encoding.GetEncoding(28591) ' one char per byte, both ways
        port.ReadTimeout = 40
        port.Open()
        Dim pedido As New StringBuilder()
        Do
            Try
                pedido.Append(ChrW(port.ReadByte()))
            Catch ex As TimeoutException
                If pedido.Length > 0 Then
                    Console.WriteLine(Regex.Replace(pedido.ToString(), "[\x00-\x1F]", "."))
                    Console.Out.Flush()
                    Dim resposta As String = Responde(pedido.ToString())
                    pedido.Clear()
                    If resposta IsNot Nothing Then
                        port.Write(resposta.PadRight(((resposta.Length + 254) \ 255) * 255))
                    End If
                End If
            End Try
        Loop
    End Sub

    Private Function Responde(ByVal pedido As String) As String
        If pedido = "VER" Then Return Versao
        If pedido = "RESET_1112" Then
            Guardado.Remove("PIN")
            Return Nothing
        End If
        ' A field-bus frame starts with STX and is acknowledged the way MontaACK builds it.
        If pedido.StartsWith(ChrW(2)) Then Return Quadro(6)
        If Regex.IsMatch(pedido, "^\S* LTA$") Then Return Configuracao()
        Dim m As Match = Comando.Match(pedido)
        If Not m.Success Then Return "ERR"
        Dim cmd As String = m.Groups(2).Value
        If cmd.StartsWith("CTR") Then
            ' The fast counter is one index and one value; the index comes in the command name.
            m_nCtr = CStr(CInt(cmd.Substring(3)))
            cmd = "CTR"
        End If
        Guardado(cmd) = m.Groups(3).Value
        Return "OK"
    End Function

    ''' <summary>STX, ETX, the payload byte and its CRC-16 (reflected 0xA001, from 0xFFFF), low byte first.</summary>
    Private Function Quadro(ByVal dado As Integer) As String
        Dim crc As Integer = &HFFFF
        crc = crc Xor dado
        For i As Integer = 1 To 8
            If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &HA001 Else crc >>= 1
        Next
        Return ChrW(2) & ChrW(3) & ChrW(dado) & ChrW(crc And 255) & ChrW(crc >> 8)
    End Function

    Private Function Valor(ByVal cmd As String, ByVal vazio As String) As String
        Dim s As String = Nothing
        If Guardado.TryGetValue(cmd, s) AndAlso s <> "" Then Return s
        Return vazio
    End Function

    ''' <summary>
    ''' One section: its header, then one line for each name. A value never given is sent as the
    ''' section's empty value, since the reader skips empty lines.
    ''' </summary>
    Private Sub Secao(ByVal sb As StringBuilder, ByVal titulo As String, ByVal prefixo As String, ByVal n As Integer, ByVal vazio As String)
        sb.Append(titulo & vbCrLf)
        For i As Integer = 1 To n
            sb.Append(Valor(prefixo & Format(i, "00"), vazio) & vbCrLf)
        Next
    End Sub

    ''' <summary>The stored configuration, in the layout and order that the program reads.</summary>
    Private Function Configuracao() As String
        Dim sb As New StringBuilder()
        Secao(sb, "Fones:", "TEL", 8, " ")
        Secao(sb, "Permissoes:", "PER", 8, "0")
        Secao(sb, "SMS:", "SMS", 32, " ")
        ' Each message's frame is kept as a 13-char record behind one filler char, so that its
        ' address is char 4, its function char 5, its variable chars 8 and 9.
        sb.Append("MSG:" & vbCrLf)
        For i As Integer = 1 To 32
            sb.Append(" " & Strings.Left(Valor("MSG" & Format(i, "00"), "").PadRight(12, ChrW(0)), 12) & vbCrLf)
        Next
        sb.Append("NUM:" & vbCrLf & Valor("NUM", "0") & vbCrLf)
        sb.Append("OTL:" & vbCrLf & Valor("OTL", " ") & vbCrLf)
        sb.Append("CSD:" & vbCrLf & Valor("CSD", "000 000 000") & vbCrLf)
        Secao(sb, "POS:", "POS", 32, "00 00")
        Secao(sb, "LIN:", "LIN", 32, " ")
        Secao(sb, "EntradaLiga:", "ELG", 4, "0")
        Secao(sb, "EntradaDesliga:", "EDG", 4, "0")
        Secao(sb, "SaidaLiga:", "SLG", 32, "0")
        Secao(sb, "SaidaDesliga:", "SDG", 32, "0")
        Secao(sb, "ContaPulsos:", "CTP", 4, "0")
        sb.Append("ContadorRapido:" & vbCrLf & m_nCtr & vbCrLf & Valor("CTR", "0") & vbCrLf)
        Secao(sb, "Pulso:", "PLS", 32, "0")
        sb.Append("DXQ:" & vbCrLf & Valor("DXQ", "") & vbCrLf)
        sb.Append("DXA:" & vbCrLf & Valor("DXA", "") & vbCrLf)
        sb.Append("OK" & ChrW(2) & ChrW(1) & vbCrLf)
        Return sb.ToString()
    End Function
End Module
