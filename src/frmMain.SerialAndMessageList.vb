' Handles two jobs for the main form: the serial link to the device and the 32-row message list.
' Serial commands such as RUN follow one order: confirm the PIN, open the port with OpenPort, send
' the command with EnviaComando, then close the port with ClosePort. MontaACK builds a short frame
' with a CRC-16 trailer, computed through the shared Checksum field that calccks updates. The
' message list is built by lvwMsgFillAll. lvwMsgFill then rewrites single rows from MSG, and
' EstadoIO turns each I/O flag into ON, OFF or "-".
Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'atributos do terminal
    ' Variáveis necessárias para o CRC.

    Private Function OpenPort()

        ' Only a closed port gets configured and opened. If the port is already open, the function
        ' returns False without touching it, so callers handle that the same way as a failed open.
        If SerialPort1.IsOpen = False Then

            'inicializa a serial
            SerialPort1.Parity = Parity.None
            ' The frame format is fixed here (8 data bits, no parity, two stop bits, no
            ' handshake). Only the port name and baud rate come from the settings.
            SerialPort1.DataBits = 8
            SerialPort1.StopBits = StopBits.Two
            SerialPort1.Handshake = Handshake.None
            ' Timeouts are in milliseconds: reads give up after 3 s and writes after 1 s.
            SerialPort1.ReadTimeout = 3000
            SerialPort1.WriteTimeout = 1000

            ' An empty port name is rejected before PortName is assigned, so Open is never
            ' attempted without a configured port.
            If My.Settings.SerialPort = "" Then
                MsgBox("Porta serial nao configurada!")
                Return False
            End If

            ' Bloqueia a escolha de outra porta, ganha segurança.
            SerialPort1.PortName = My.Settings.SerialPort
            ' The baud rate is set after the name and before Open, so the settings take effect on
            ' this open.
            SerialPort1.BaudRate = My.Settings.BaudRate
            'tenta abrir a porta serial

            Try
                ' Any exception from Open (port busy, missing or invalid) is caught, reported once
                ' and turned into False.
                SerialPort1.Open()

            Catch exSet As Exception

                MsgBox("Erro ao abrir Porta Serial!")
                Return False
            End Try

            Return True
        Else
            Return False
        End If

    End Function

    Private Function ClosePort()

        ' Always returns True, so the result carries no information about whether Close succeeded.
        SerialPort1.Close()
        Return True

    End Function

    ''' <summary>
    ''' The returned string is STX, ETX and the byte 6, followed by the CRC low byte and then the
    ''' high byte. Five characters in total.
    ''' </summary>
    Public Function MontaACK() As String

        ' Calcular o CRC e embuti-lo na mensagem.
        Checksum = 65535

        ' Checksum was reset to 65535 (0xFFFF) just above. That reset must happen before any
        ' calccks call, or the previous frame's CRC would leak into this one.
        Dim Msg As String = ""

        Msg = Msg & Chr(2)             '"STX"
        Msg = Msg & Chr(3)             '"ETX"

        ' Only this byte is fed into the CRC. STX and ETX go into the frame without being added to
        ' Checksum.
        Msg = Msg & Chr(6)

        ' The return value is ignored because calccks works only through its side effect on
        ' Checksum. Example first step: 6 has bit 0 clear and 0xFFFF has bit 0 set, so the XOR is
        ' 1. Checksum becomes 0x7FFF Xor 0xA001 = 0xDFFE, and seven more bits follow.
        calccks(6)

        Msg = Msg & Chr(LoByte(Checksum))   '"LoByte"
        Msg = Msg & Chr(HiByte(Checksum))   '"HiByte"

        Return Msg

    End Function

    ''' <summary>
    ''' Keeps the low 8 bits. Example: 0xCFFE And 255 = 0xFE.
    ''' </summary>
    Public Function LoByte(ByVal Val As Long) As Byte

        LoByte = CByte(Val And 255)

    End Function

    ''' <summary>
    ''' Integer-divides by 256 and masks, so 0xCFFE gives 0xCF. The zero branch returns the same 0
    ''' the formula would.
    ''' </summary>
    Public Function HiByte(ByVal Val As Long) As Byte

        If (Val = 0) Then HiByte = 0 Else HiByte = CByte(((Val \ 256) And 255))

    End Function

    ''' <summary>
    ''' Folds one byte into the shared Checksum, bit by bit, starting with the least significant.
    ''' Each step shifts Checksum right and XORs in 0xA001 whenever the outgoing bit differs from
    ''' the data bit. To cover several bytes, call it once per byte in frame order after a single
    ''' reset. The function returns c unchanged.
    ''' </summary>
    Private Function calccks(ByVal c As Byte) As Byte

        ' Any runtime error inside the loop is ignored, leaving Checksum holding whatever the loop
        ' had reached.
        On Error Resume Next
        Dim bit As Long
        Dim i As Long
        Dim temp As Long
        temp = c
        calccks = c
        For i = 0 To 7

            bit = temp Xor Checksum
            bit = bit And 1

            ' Integer division by 2 acts as a logical right shift as long as Checksum stays
            ' non-negative. Starting at 65535, XORs with 0xA001 keep it within 16 bits.
            Checksum = (Checksum \ 2)

            If bit > 0 Then
                Checksum = Checksum Xor &HA001
            End If

            temp = (temp \ 2)
        Next
    End Function

    ''' <summary>
    ''' The PIN dialog is pre-filled with the stored PIN. The value confirmed there is written to
    ''' My.Settings.PIN in memory and sent with the RUN command.
    ''' </summary>
    Private Sub tsmRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmRun.Click

        ' Abre janela de PIN
        frmPin.txtPin.Text = My.Settings.PIN

        If frmPin.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            My.Settings.PIN = frmPin.txtPin.Text

            OpenProgressBar("Gravando configuração...", 2)

            ' The progress bar is already open at this point, so both branches must close it:
            ' CloseProgressBar on success and frmProgressBar.Close on failure.
            If (OpenPort()) Then
                UpdateProgressBar("Colocando em execução...")
                ' Sends RUN with value "1" while the port is open. The progress bar closes before
                ' the port does, and the port is released right after sending.
                EnviaComando(My.Settings.PIN, "RUN", "1")
                UpdateProgressBar("Fechando porta serial...")
                CloseProgressBar()
                ClosePort()
            Else
                ' This message also appears after OpenPort has already reported a missing port
                ' name or an open error, because every False result lands here.
                MsgBox("Porta Serial esta em uso por outro aplicativo.")
                frmProgressBar.Close()
            End If

        End If

    End Sub


    Private Sub tsbGravar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbGravar.Click

        ' Abre janela de PIN
        frmPin.txtPin.Text = My.Settings.PIN
        ' Same PIN confirmation as Run. On OK the PIN is stored and Grava does the rest, with no
        ' port handling here.
        If frmPin.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            My.Settings.PIN = frmPin.txtPin.Text

            Grava()
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        frmIndices.ShowDialog(Me)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        frmIndices.ShowDialog(Me)
    End Sub

    Private Sub tsbSalvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSalvar.Click

        ' Settings are saved first, outside the error trap, so they persist even if the user later
        ' declines to create a file or cancels the dialog.
        My.Settings.Save()

        On Error GoTo TrapError

        'se o nome do arquivo corrente for vazio
        If m_strPath = "" Then
            ' With no current file, answering No ends the save. Answering Yes falls through to the
            ' Save dialog below.
            If MsgBox("Ainda não há arquivos selecionados, deseja criar um novo?", MsgBoxStyle.YesNo, "Salvar") = vbNo Then Exit Sub
        End If


        'Salva no arquivo corrente, do contrário ativa o dir dialog
        If m_strPath <> "" Then

            ' When a current path exists, the file is overwritten directly and no dialog is shown.
            GSDSalva(m_strPath)
            Exit Sub

        End If

        If m_strPath <> "" Then

            Dim strFileName As String
            strFileName = Microsoft.VisualBasic.Mid(m_strPath, InStrRev(m_strPath, "/"))
            SaveFileDialog1.FileName = strFileName 'divide os nomes

        Else

            ' A new file starts from the *.gsd pattern in My Documents. The chosen name becomes
            ' m_strPath, so later saves go straight to GSDSalva.
            SaveFileDialog1.FileName = "*.gsd"     'novo arquivo

        End If

        SaveFileDialog1.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
        SaveFileDialog1.Filter = "QuareLix Files (*.gsd)|*.gsd"

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_strPath = SaveFileDialog1.FileName
            GSDSalva(m_strPath)
        End If

        Exit Sub

TrapError:
        ' Any error raised after the On Error line, including one inside GSDSalva, ends here with
        ' its number and description.
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")  'msg de erro

    End Sub

    ''' <summary>
    ''' Accepts indices 1 to 32. Anything else returns False without opening a dialog. Index 1 loads
    ''' the SMS text, the I/O flags and the eight phone rows. Indices 2 to 8 load only the SMS text,
    ''' and 9 to 32 load nothing beyond the index.
    ''' </summary>
    Private Function AbreMensagem(ByVal nIndice As Integer) As Object

        If nIndice > 0 And nIndice <= 32 Then

            frmIndices.txtIndice.Text = CStr(nIndice)

            If frmIndices.txtIndice.Text = "1" Then

                frmIndices.txtSMS.Text = My.Settings.SMS01

                ' Bits 0 to 3 of each setting map to checkboxes 1 to 4. Example: SLG01 = 5 checks
                ' chkSL1 and chkSL3.
                frmIndices.chkSL1.Checked = CBool(My.Settings.SLG01 And &H1)
                frmIndices.chkSL2.Checked = CBool(My.Settings.SLG01 And &H2)
                frmIndices.chkSL3.Checked = CBool(My.Settings.SLG01 And &H4)
                frmIndices.chkSL4.Checked = CBool(My.Settings.SLG01 And &H8)
                frmIndices.chkSD1.Checked = CBool(My.Settings.SDG01 And &H1)
                frmIndices.chkSD2.Checked = CBool(My.Settings.SDG01 And &H2)
                frmIndices.chkSD3.Checked = CBool(My.Settings.SDG01 And &H4)
                frmIndices.chkSD4.Checked = CBool(My.Settings.SDG01 And &H8)
                ' The group box is checked when any of the eight output flags is set.
                frmIndices.chkIoDestino.Checked = frmIndices.chkSL1.Checked Or frmIndices.chkSL2.Checked Or frmIndices.chkSL3.Checked Or frmIndices.chkSL4.Checked Or
                    frmIndices.chkSD1.Checked Or frmIndices.chkSD2.Checked Or frmIndices.chkSD3.Checked Or frmIndices.chkSD4.Checked

                frmIndices.chkEL1.Checked = CBool(My.Settings.ELG01 And &H1)
                frmIndices.chkEL2.Checked = CBool(My.Settings.ELG01 And &H2)
                frmIndices.chkEL3.Checked = CBool(My.Settings.ELG01 And &H4)
                frmIndices.chkEL4.Checked = CBool(My.Settings.ELG01 And &H8)
                frmIndices.chkED1.Checked = CBool(My.Settings.EDG01 And &H1)
                frmIndices.chkED2.Checked = CBool(My.Settings.EDG01 And &H2)
                frmIndices.chkED3.Checked = CBool(My.Settings.EDG01 And &H4)
                frmIndices.chkED4.Checked = CBool(My.Settings.EDG01 And &H8)
                frmIndices.chkIoOrigem.Checked = frmIndices.chkEL1.Checked Or frmIndices.chkEL2.Checked Or frmIndices.chkEL3.Checked Or frmIndices.chkEL4.Checked Or
                    frmIndices.chkED1.Checked Or frmIndices.chkED2.Checked Or frmIndices.chkED3.Checked Or frmIndices.chkED4.Checked

                ' The cell-destination flag is set only when some input flag is on and the SMS
                ' text is not empty. If no input flag is on, the checkbox keeps its previous
                ' state.
                If frmIndices.chkIoOrigem.Checked Then

                    If Len(frmIndices.txtSMS.Text) > 0 Then
                        frmIndices.chkCelDestino.Checked = True
                    Else
                        frmIndices.chkCelDestino.Checked = False

                    End If
                End If

                If frmIndices.chkIoDestino.Checked Then

                    If Len(frmIndices.txtSMS.Text) > 0 Then

                        frmIndices.chkCelOrigem.Checked = True
                    Else
                        frmIndices.chkCelOrigem.Checked = False
                    End If
                End If

                ' Rebuilds eight rows labelled 1 to 8, each showing its stored number. A row is
                ' checked when bit 0 of the matching PER setting is set.
                frmIndices.lvwTelefones.Items.Clear()
                frmIndices.lvwTelefones.Items.Add("1")
                frmIndices.lvwTelefones.Items(0).SubItems.Add(My.Settings.TEL01)
                frmIndices.lvwTelefones.Items(0).Checked = CBool(My.Settings.PER01 And &H1)
                frmIndices.lvwTelefones.Items.Add("2")
                frmIndices.lvwTelefones.Items(1).SubItems.Add(My.Settings.TEL02)
                frmIndices.lvwTelefones.Items(1).Checked = CBool(My.Settings.PER02 And &H1)
                frmIndices.lvwTelefones.Items.Add("3")
                frmIndices.lvwTelefones.Items(2).SubItems.Add(My.Settings.TEL03)
                frmIndices.lvwTelefones.Items(2).Checked = CBool(My.Settings.PER03 And &H1)
                frmIndices.lvwTelefones.Items.Add("4")
                frmIndices.lvwTelefones.Items(3).SubItems.Add(My.Settings.TEL04)
                frmIndices.lvwTelefones.Items(3).Checked = CBool(My.Settings.PER04 And &H1)
                frmIndices.lvwTelefones.Items.Add("5")
                frmIndices.lvwTelefones.Items(4).SubItems.Add(My.Settings.TEL05)
                frmIndices.lvwTelefones.Items(4).Checked = CBool(My.Settings.PER05 And &H1)
                frmIndices.lvwTelefones.Items.Add("6")
                frmIndices.lvwTelefones.Items(5).SubItems.Add(My.Settings.TEL06)
                frmIndices.lvwTelefones.Items(5).Checked = CBool(My.Settings.PER06 And &H1)
                frmIndices.lvwTelefones.Items.Add("7")
                frmIndices.lvwTelefones.Items(6).SubItems.Add(My.Settings.TEL07)
                frmIndices.lvwTelefones.Items(6).Checked = CBool(My.Settings.PER07 And &H1)
                frmIndices.lvwTelefones.Items.Add("8")
                frmIndices.lvwTelefones.Items(7).SubItems.Add(My.Settings.TEL08)
                frmIndices.lvwTelefones.Items(7).Checked = CBool(My.Settings.PER08 And &H1)

            ElseIf frmIndices.txtIndice.Text = "2" Then
                frmIndices.txtSMS.Text = My.Settings.SMS02
            ElseIf frmIndices.txtIndice.Text = "3" Then
                frmIndices.txtSMS.Text = My.Settings.SMS03
            ElseIf frmIndices.txtIndice.Text = "4" Then
                frmIndices.txtSMS.Text = My.Settings.SMS04
            ElseIf frmIndices.txtIndice.Text = "5" Then
                frmIndices.txtSMS.Text = My.Settings.SMS05
            ElseIf frmIndices.txtIndice.Text = "6" Then
                frmIndices.txtSMS.Text = My.Settings.SMS06
            ElseIf frmIndices.txtIndice.Text = "7" Then
                frmIndices.txtSMS.Text = My.Settings.SMS07
            ElseIf frmIndices.txtIndice.Text = "8" Then
                frmIndices.txtSMS.Text = My.Settings.SMS08
            End If

            ' The phone slot written on OK follows the index typed into frmEditaTelefone, not
            ' nIndice. An index outside 1 to 8 writes nothing but still returns True.
            If frmEditaTelefone.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                If frmEditaTelefone.txtIndice.Text = "1" Then
                    My.Settings.TEL01 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "2" Then
                    My.Settings.TEL02 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "3" Then
                    My.Settings.TEL03 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "4" Then
                    My.Settings.TEL04 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "5" Then
                    My.Settings.TEL05 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "6" Then
                    My.Settings.TEL06 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "7" Then
                    My.Settings.TEL07 = frmEditaTelefone.txtTelefone.Text
                ElseIf frmEditaTelefone.txtIndice.Text = "8" Then
                    My.Settings.TEL08 = frmEditaTelefone.txtTelefone.Text
                End If

                Return True

            End If
        End If

        Return False

    End Function

    Private Sub btnTelefones1_Click(ByVal sender As Object, ByVal e As EventArgs)
        frmTelefones.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Every refresh rebuilds all 32 rows, using the index as key, text and image key. Only entries
    ''' that MSG reports as consistent get data columns, so the others show just their number.
    ''' </summary>
    Private Sub lvwMsgFillAll()                     'este procedimento preenche o MessageList

        Dim Index As Byte

        MessageList.Items.Clear()

        For Index = 1 To 32

            MessageList.Items.Add(Index.ToString, CStr(Index), CStr(Index))
            If MSG.isConsistent(Index) Then
                lvwMsgFill(Index)
            End If

        Next

    End Sub


    ''' <summary>
    ''' Message indices are 1-based and rows are 0-based, so row Index-1 is used. The row must
    ''' already exist from lvwMsgFillAll. Text is set right after clearing so the first column holds
    ''' the index again. The data columns are then appended in order: origin, message, E1 to E4, S1
    ''' to S4.
    ''' </summary>
    Private Sub lvwMsgFill(ByVal Index As Byte)

        MessageList.Items(Index - 1).SubItems.Clear()
        MessageList.Items(Index - 1).Text = CStr(Index)
        MessageList.Items(Index - 1).SubItems.Add(MSG.m_strOrigem(Index))
        MessageList.Items(Index - 1).SubItems.Add(MSG.m_strMsg(Index))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "E1"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "E2"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "E3"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "E4"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "S1"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "S2"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "S3"))
        MessageList.Items(Index - 1).SubItems.Add(EstadoIO(Index, "S4"))

    End Sub

    Private Function EstadoIO(ByVal Index As Byte, ByVal porta As String) As String

        Dim portab As String
        Dim portan As Byte

        ' A code such as "E3" splits into the letter "E" and port number 3. Only the last
        ' character is read, so ports are limited to one digit.
        portab = Strings.Left(porta, 1)
        portan = CByte(Val(Strings.Right(porta, 1)))

        If portab = "E" Then
            ' ON is tested before OFF, so ON wins if both flags are set. "-" means neither is set.
            ' A letter other than E or S returns Nothing.
            If MSG.getCheckAtInOn(Index, portan) Then
                EstadoIO = "ON"
            ElseIf MSG.getCheckAtInOff(Index, portan) Then
                EstadoIO = "OFF"
            Else
                EstadoIO = "-"
            End If

        ElseIf portab = "S" Then
            If MSG.getCheckAtOutOn(Index, portan) Then
                EstadoIO = "ON"
            ElseIf MSG.getCheckAtOutOff(Index, portan) Then
                EstadoIO = "OFF"
            Else
                EstadoIO = "-"
            End If
        End If

    End Function

    Private Sub lvwMsg_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles MessageList.DoubleClick
        Dim nIndice As Byte
        ' The first selected row's text is its message index. frmIndicesInit loads the dialog, and
        ' only on OK does frmIndicesEnd store the edits before the row is redrawn.
        nIndice = CInt(MessageList.SelectedItems(0).Text)
        frmIndicesInit(nIndice)
        If frmIndices.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            frmIndicesEnd(nIndice)
            lvwMsgFill(nIndice)
        End If
    End Sub


End Class
