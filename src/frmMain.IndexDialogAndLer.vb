' Loads, edits and saves the message-slot settings held in the shared MSG object, and reads the
' configuration from a device over the serial port. frmIndicesInit copies one slot into the
' frmIndices controls, and frmIndicesEnd copies the controls back into MSG. frmIndicesEnd writes
' back whatever the controls hold, so it relies on frmIndicesInit having filled them for the same
' Index. The phone list m_strTelefone and the entradaUsada flags belong to the whole form, not to
' one slot, so edits to one slot affect how the others are shown. Ler sends a read command, saves
' the raw reply to a text file in My Documents, then calls ler_temp and DesmontaStringDx and
' refreshes the list with lvwMsgFillAll.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Xml.Serialization


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declaraçoes"

#End Region

#Region "Edição de Indices"
    Private Sub frmIndicesInit(ByVal Index As Byte)
        With frmIndices
            ' Pads the number to two digits by keeping the last two characters: Index 5 gives
            ' "005" and then "05", and Index 12 gives "0012" and then "12".
            .Text = "ÍNDICE - " & Strings.Right("00" & Index, 2)
            .txtIndice.Text = Index.ToString
            ' Str puts a leading space before non-negative numbers, so 3 becomes " 3";
            ' frmIndicesEnd reads these boxes back with Val, which ignores that space.
            .txtContaE1.Text = Str(MSG.getConta(Index, 1))
            .txtContaE2.Text = Str(MSG.getConta(Index, 2))
            .txtContaE3.Text = Str(MSG.getConta(Index, 3))
            .txtContaE4.Text = Str(MSG.getConta(Index, 4))

            .txtCtr.Text = Str(MSG.m_nCtr(Index))
            If MSG.m_nCtr(Index) > 0 Then
                .chkCtr.Checked = True
            Else
                .chkCtr.Checked = False
            End If

            .txtPulso.Text = Str(MSG.m_nPulso(Index))
            ' A pulse value above 0 selects pulse mode, and 0 or less selects retentive, so
            ' exactly one of the two boxes ends up ticked.
            If MSG.m_nPulso(Index) > 0 Then
                .ckPulso.Checked = True
                .ckRetentiva.Checked = False
            Else
                .ckPulso.Checked = False
                .ckRetentiva.Checked = True
            End If

            ' An origin other than these two exact strings, including an empty one, leaves both
            ' boxes clear; frmIndicesEnd then writes "" back.
            If MSG.m_strOrigem(Index) = "Celular" Then
                .chkCelOrigem.Checked = True
                .chkIoOrigem.Checked = False
            ElseIf MSG.m_strOrigem(Index) = "IO" Then
                .chkCelOrigem.Checked = False
                .chkIoOrigem.Checked = True
            Else
                .chkCelOrigem.Checked = False
                .chkIoOrigem.Checked = False
            End If
            .txtSMS.Text = MSG.m_strMsg(Index)
            .lvwTelefones.Items.Clear()
            Dim i As Integer
            For i = 1 To 8 'máximo de 8 números
                ' The numbers come from the form-wide m_strTelefone array, which all slots share;
                ' only the ticked state read by getCheckAt belongs to this Index. The list is
                ' cleared and rebuilt each time, so item i-1 holds phone i.
                Dim ListViewItem1 As New ListViewItem(Str(i), m_strTelefone(i))
                ListViewItem1.SubItems.Add(m_strTelefone(i))
                .lvwTelefones.Items.Add(ListViewItem1)
                .lvwTelefones.Items(i - 1).Checked = MSG.getCheckAt(Index, i)
            Next i

            ' The value "CelIO" ticks both destination boxes, which matches how frmIndicesEnd
            ' encodes two ticked boxes.
            If MSG.m_strDestino(Index) = "CelIO" Then
                .chkCelDestino.Checked = True
                .chkIoDestino.Checked = True
            ElseIf MSG.m_strDestino(Index) = "Celular" Then
                .chkCelDestino.Checked = True
                .chkIoDestino.Checked = False
            ElseIf MSG.m_strDestino(Index) = "IO" Then
                .chkCelDestino.Checked = False
                .chkIoDestino.Checked = True
            Else
                .chkCelDestino.Checked = False
                .chkIoDestino.Checked = False
            End If

            ' Each of the four inputs and four outputs has separate on and off flags: chkEL and
            ' chkED for inputs, chkSL and chkSD for outputs, numbered 1 to 4.
            If MSG.getCheckAtInOn(Index, 1) Then .chkEL1.Checked = True Else .chkEL1.Checked = False
            If MSG.getCheckAtInOn(Index, 2) Then .chkEL2.Checked = True Else .chkEL2.Checked = False
            If MSG.getCheckAtInOn(Index, 3) Then .chkEL3.Checked = True Else .chkEL3.Checked = False
            If MSG.getCheckAtInOn(Index, 4) Then .chkEL4.Checked = True Else .chkEL4.Checked = False

            If MSG.getCheckAtInOff(Index, 1) Then .chkED1.Checked = True Else .chkED1.Checked = False
            If MSG.getCheckAtInOff(Index, 2) Then .chkED2.Checked = True Else .chkED2.Checked = False
            If MSG.getCheckAtInOff(Index, 3) Then .chkED3.Checked = True Else .chkED3.Checked = False
            If MSG.getCheckAtInOff(Index, 4) Then .chkED4.Checked = True Else .chkED4.Checked = False

            If MSG.getCheckAtOutOn(Index, 1) Then .chkSL1.Checked = True Else .chkSL1.Checked = False
            If MSG.getCheckAtOutOn(Index, 2) Then .chkSL2.Checked = True Else .chkSL2.Checked = False
            If MSG.getCheckAtOutOn(Index, 3) Then .chkSL3.Checked = True Else .chkSL3.Checked = False
            If MSG.getCheckAtOutOn(Index, 4) Then .chkSL4.Checked = True Else .chkSL4.Checked = False

            If MSG.getCheckAtOutOff(Index, 1) Then .chkSD1.Checked = True Else .chkSD1.Checked = False
            If MSG.getCheckAtOutOff(Index, 2) Then .chkSD2.Checked = True Else .chkSD2.Checked = False
            If MSG.getCheckAtOutOff(Index, 3) Then .chkSD3.Checked = True Else .chkSD3.Checked = False
            If MSG.getCheckAtOutOff(Index, 4) Then .chkSD4.Checked = True Else .chkSD4.Checked = False


            .txtContaE1.Text = Str(MSG.getConta(Index, 1))
            .txtContaE2.Text = Str(MSG.getConta(Index, 2))
            .txtContaE3.Text = Str(MSG.getConta(Index, 3))
            .txtContaE4.Text = Str(MSG.getConta(Index, 4))

            .txtCtr.Text = Str(MSG.m_nCtr(Index))
            If MSG.m_nCtr(Index) > 0 Then
                .chkCtr.Checked = True
            Else
                .chkCtr.Checked = False
            End If

            .txtPulso.Text = Str(MSG.m_nPulso(Index))
            If MSG.m_nPulso(Index) > 0 Then
                .ckPulso.Checked = True
                .ckRetentiva.Checked = False
            Else
                .ckPulso.Checked = False
                .ckRetentiva.Checked = True
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' BLOQUEIO DE DESATIVAR ENTRADAS UTILIZADAS
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            If entradaUsada1 = True And MSG.getConta(Index, 1) <= 1 Then
                ' When an input is marked as used by a slot whose count is above 1, a slot whose
                ' own count for it is 0 or 1 gets that input's on/off triggers locked; any other
                ' slot gets them enabled again.
                .chkEL1.Enabled = False
                .chkED1.Enabled = False
            Else
                .chkEL1.Enabled = True
                .chkED1.Enabled = True
            End If
            ' Example: slot 3 was saved with a count of 2 for input 2, so entradaUsada2 is set.
            ' Opening slot 5 with a count of 0 for input 2 disables its chkEL2 and chkED2, while
            ' reopening slot 3 (count 2) keeps them enabled. frmIndicesEnd sets these flags but
            ' never clears them.
            If entradaUsada2 = True And MSG.getConta(Index, 2) <= 1 Then
                .chkEL2.Enabled = False
                .chkED2.Enabled = False
            Else
                .chkEL2.Enabled = True
                .chkED2.Enabled = True
            End If
            If entradaUsada3 = True And MSG.getConta(Index, 3) <= 1 Then
                .chkEL3.Enabled = False
                .chkED3.Enabled = False
            Else
                .chkEL3.Enabled = True
                .chkED3.Enabled = True
            End If
            If entradaUsada4 = True And MSG.getConta(Index, 4) <= 1 Then
                .chkEL4.Enabled = False
                .chkED4.Enabled = False
            Else
                .chkEL4.Enabled = True
                .chkED4.Enabled = True
            End If
        End With

    End Sub
    Private Sub frmIndicesEnd(ByVal Index As Byte)
        Dim bchk As Boolean
        With frmIndices

            ' Origin is a single choice: if both boxes are ticked, Celular wins because it is
            ' tested first.
            If .chkCelOrigem.Checked Then
                MSG.m_strOrigem(Index) = "Celular"
            ElseIf .chkIoOrigem.Checked Then
                MSG.m_strOrigem(Index) = "IO"
            Else
                MSG.m_strOrigem(Index) = ""
            End If
            ' Saving through this dialog sets the slot's m_strPt, m_nCjDx, m_nEndDx, m_nVariavel,
            ' m_nValor, m_nA1, m_nA2 and m_nBB to 0, because the dialog has no controls for them.
            ' Any values loaded for them are lost.
            MSG.m_strPt(Index) = 0
            MSG.m_strMsg(Index) = .txtSMS.Text

            MSG.m_nCjDx(Index) = 0
            MSG.m_nEndDx(Index) = 0

            MSG.m_nVariavel(Index) = 0
            MSG.m_nValor(Index) = 0

            MSG.m_nA1(Index) = 0
            MSG.m_nA2(Index) = 0
            MSG.m_nBB(Index) = 0

            ' Phone numbers go back into the form-wide array, so a number edited from one slot
            ' changes for every slot; only the ticked state is stored per Index. Items are read by
            ' position and rely on frmIndicesInit having built exactly 8.
            For i = 1 To 8
                m_strTelefone(i) = .lvwTelefones.Items(i - 1).SubItems(1).Text
                bchk = .lvwTelefones.Items(i - 1).Checked
                MSG.setCheckAt(Index, i, bchk)
            Next


            If .chkCelDestino.Checked And .chkIoDestino.Checked Then
                MSG.m_strDestino(Index) = "CelIO"
            ElseIf .chkCelDestino.Checked Then
                MSG.m_strDestino(Index) = "Celular"
            ElseIf .chkIoDestino.Checked Then
                MSG.m_strDestino(Index) = "IO"
            Else
                MSG.m_strDestino(Index) = ""
            End If

            ' Origens de chamada
            'Entradas
            MSG.setCheckAtInOn(Index, 1, .chkEL1.Checked)
            MSG.setCheckAtInOn(Index, 2, .chkEL2.Checked)
            MSG.setCheckAtInOn(Index, 3, .chkEL3.Checked)
            MSG.setCheckAtInOn(Index, 4, .chkEL4.Checked)

            'Entradas
            MSG.setCheckAtInOff(Index, 1, .chkED1.Checked)
            MSG.setCheckAtInOff(Index, 2, .chkED2.Checked)
            MSG.setCheckAtInOff(Index, 3, .chkED3.Checked)
            MSG.setCheckAtInOff(Index, 4, .chkED4.Checked)

            'Saidas
            MSG.setCheckAtOutOn(Index, 1, .chkSL1.Checked)
            MSG.setCheckAtOutOn(Index, 2, .chkSL2.Checked)
            MSG.setCheckAtOutOn(Index, 3, .chkSL3.Checked)
            MSG.setCheckAtOutOn(Index, 4, .chkSL4.Checked)

            'Saidas
            MSG.setCheckAtOutOff(Index, 1, .chkSD1.Checked)
            MSG.setCheckAtOutOff(Index, 2, .chkSD2.Checked)
            MSG.setCheckAtOutOff(Index, 3, .chkSD3.Checked)
            MSG.setCheckAtOutOff(Index, 4, .chkSD4.Checked)

            ' Val parses the leading number and returns 0 for text it cannot read: " 3" gives 3
            ' and "abc" gives 0.
            MSG.setConta(Index, 1, Val(.txtContaE1.Text))
            MSG.setConta(Index, 2, Val(.txtContaE2.Text))
            MSG.setConta(Index, 3, Val(.txtContaE3.Text))
            MSG.setConta(Index, 4, Val(.txtContaE4.Text))

            ' A count above 1 marks the input as used for all slots. A count of 0 or 1 here does
            ' not clear a flag that another slot set earlier.
            If Val(.txtContaE1.Text) > 1 Then
                entradaUsada1 = True
            End If
            If Val(.txtContaE2.Text) > 1 Then
                entradaUsada2 = True
            End If
            If Val(.txtContaE3.Text) > 1 Then
                entradaUsada3 = True
            End If
            If Val(.txtContaE4.Text) > 1 Then
                entradaUsada4 = True
            End If


            ' The next time frmIndicesInit runs for this slot, it ticks chkCtr or the pulse box
            ' only when these values are above 0.
            MSG.m_nCtr(Index) = Val(.txtCtr.Text)
            MSG.m_nPulso(Index) = Val(.txtPulso.Text)

        End With

    End Sub
#End Region

#Region "Tratamento de Eventos"

    Private Sub tsmNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNovo.Click
        Dim resp As MsgBoxResult
        Dim i As Byte
        ' The prompt appears only when a file path is set. Yes persists My.Settings and saves the
        ' current file; Cancel leaves everything as it was.
        If m_strPath <> "" Then
            resp = MsgBox("Deseja salvar as alterações?", _
                         MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation, "Atenção")
            ' No falls through and discards the unsaved changes.
            Select Case resp
                Case MsgBoxResult.Yes
                    My.Settings.Save()
                    GSDSalva(m_strPath)
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If
        ' frmMainInit clears m_strPath, so a later New or Open will not prompt until a file path
        ' is set again.
        frmMainInit()
        MessageList.Items.Clear()

        ' Phone slots run from 1 to 8, matching the list that frmIndicesInit builds.
        For i = 1 To 8
            m_strTelefone(i) = ""
        Next

        ' Each of the 32 message slots is reset and added back to the list, with i as the key,
        ' text and image key of its item.
        For i = 1 To 32
            MSG.Clear(i)
            MessageList.Items.Add(i.ToString, CStr(i), CStr(i))
        Next

    End Sub

    ''' <summary>
    ''' Resets the per-file state. The serial port is read from My.Settings only when none has been
    ''' chosen yet, so a port picked during the session survives New. The baud rate is always reset
    ''' to 38400.
    ''' </summary>
    Private Sub frmMainInit()
        m_strOperadora = ""
        m_strPath = ""
        If m_strPortaSerial = "" Then
            m_strPortaSerial = My.Settings.SerialPort
        End If

        m_strBaudSerial = "38400"
    End Sub

    Private Sub tsmLer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmLer.Click

        ' With Resume Next, after the error box, execution continues at the statement after the
        ' one that failed instead of leaving the Sub.
        On Error GoTo Erro_Handler

        ' The PIN is prefilled from settings and saved back only on OK. Ler then sends it to the
        ' device as part of the read command.
        frmPin.txtPin.Text = My.Settings.PIN
        Dim drPin As DialogResult = frmPin.ShowDialog(Me)
        If drPin = Windows.Forms.DialogResult.OK Then
            My.Settings.PIN = frmPin.txtPin.Text
            Ler()
        End If
        Exit Sub

Erro_Handler:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
        Resume Next
    End Sub

    Private Sub tsmAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbrir.Click
        On Error GoTo Erro_Handler
        If m_strPath <> "" Then
            Dim mr As MsgBoxResult
            mr = MsgBox("Certifique-se se o arquivo corrente foi salvo." & vbCrLf & "Deseja continuar?", _
                        MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenção")
            If MsgBoxResult.No = mr Then
                Exit Sub
            Else

                ' Suggests the current file's name without its folder: for "C:\dados\a.gsd",
                ' InStrRev finds the last backslash at 9 and Mid returns "a.gsd". With no
                ' backslash, InStrRev gives 0 and the whole path is kept.
                OpenFileDialog1.FileName = Mid(m_strPath, InStrRev(m_strPath, "\") + 1)


            End If
        Else

            ' With no current file, the name box shows the *.gsd pattern; the check below skips
            ' loading if that text comes back unchanged.
            OpenFileDialog1.FileName = "*.gsd"
        End If
        ' The dialog always starts in My Documents, whatever folder the current file is in.
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "QuareLix Files (*.gsd)|*.gsd"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_strPath = OpenFileDialog1.FileName
            If m_strPath <> "*.gsd" Then
                ' The file goes to GSDCarrega first, and then lvwMsgFillAll rebuilds the list, so
                ' the list reflects what the load produced.
                GSDCarrega(m_strPath)
                lvwMsgFillAll()
            End If
        End If
        Exit Sub
Erro_Handler:
        MsgBox("Erro " & Err.Number & ", " & Err.Description, MsgBoxStyle.Critical, "Erro")
        Resume Next

    End Sub

    ''' <summary>
    ''' Serializes the whole MSG object to strFile with XmlSerializer. StreamWriter opens the file
    ''' from the start, so any existing content is overwritten.
    ''' </summary>
    Public Sub WriteXML(ByVal strFile As String)

        'To write myClassObject out to file, 
        'we need an XmlSerializer, that will serialize 
        'objects of type CMsg 
        Dim ser As New XmlSerializer(GetType(CMsg))

        'Tell the XmlSerializer where to serialize to 
        Dim myTextWriter As New StreamWriter(strFile)

        'Write out the object to the file 
        ser.Serialize(myTextWriter, MSG)

        'Make sure you close your writer 
        myTextWriter.Close()

    End Sub

    Public Sub ReadXML(ByVal strFile As String)

        'We need an Xml Serializer able to serialize objects of type CMsg 
        Dim ser As New XmlSerializer(GetType(CMsg))

        'We need a TextReader to read back in the serialized data 
        'In this case we are reading it back from a file 
        Dim myTextReader As New StreamReader(strFile)

        'Get the object out of the file, cast it back to the correct type, 
        'and set it to MSG 
        Try
            ' MSG is replaced by a new CMsg instance rather than filled in place, so any reference
            ' to the old object held elsewhere does not see the loaded data. The reader is closed
            ' in Finally even when deserialization throws, and the exception then passes to the
            ' caller.
            MSG = CType(ser.Deserialize(myTextReader), CMsg)
        Finally
            myTextReader.Close()
        End Try

    End Sub

    Private Function Ler()

        ' Closes any open port first, so OpenPort always starts from a closed port.
        ClosePort()

        OpenProgressBar("Lendo configuração...", 15)
        If OpenPort() Then

            Try

                ' The command is the stored PIN followed by " LTA". The loop below polls every 1
                ' ms until the output buffer is empty, so reading starts only after the whole
                ' command has been sent.
                SerialPort1.Write(My.Settings.PIN & " LTA") ' LETURA

                While SerialPort1.BytesToWrite > 0
                    Threading.Thread.Sleep(1)
                End While

            Catch ex As Exception
                ClosePort()
                frmProgressBar.Close()
                MsgBox("Exception. Erro ao enviar comando para o equipamento.")
                Return False
            End Try


            ' GRV Single File'
            Dim outFile As System.IO.StreamWriter
            ' Passing False overwrites rxtelviza.txt in My Documents on each read, so the file
            ' holds only the latest raw reply.
            outFile = My.Computer.FileSystem.OpenTextFileWriter(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\rxtelviza.txt", False)


            Dim bytes() As Char
            Dim length As Integer
            ' Waits 1 s before the first read.
            Thread.Sleep(1000)
            Do
                ' GRV SINGLE FILE
                ReDim Preserve bytes(255)
                Array.Clear(bytes, 0, 255)
                Try
                    Thread.Sleep(1000)
                    SerialPort1.ReadTimeout = 3000
                    ' Read waits up to ReadTimeout, 3000 ms, and returns however many characters
                    ' are available, at most 255. Each pass also sleeps 1 s first, so a reply
                    ' arriving in n chunks takes at least n seconds.
                    length = SerialPort1.Read(bytes, 0, 255)
                    ' Trimming to length-1 makes outFile.Write send only the received characters
                    ' and none of the leftover array slots.
                    ReDim Preserve bytes(length - 1)
                    outFile.Write(bytes)
                    UpdateProgressBar("Lendo porta serial...")

                Catch e As TimeoutException

                    ' A timeout ends the reply: length 0 stops the loop, and the port and file are
                    ' then closed below.
                    length = 0
                Catch ex As ObjectDisposedException
                    ' Any other failure closes the port, the file and the progress bar before
                    ' returning False.
                    ClosePort()
                    outFile.Close()
                    frmProgressBar.Close()
                    MsgBox("RX: Object Disposed Exception")
                    Return False
                Catch ex As IOException
                    ClosePort()
                    outFile.Close()
                    frmProgressBar.Close()
                    MsgBox("RX: IO Exception")
                    Return False
                Catch ex As Exception

                    ClosePort()
                    outFile.Close()
                    frmProgressBar.Close()
                    MsgBox("RX: Exception")
                    Return False
                End Try

            Loop While (length > 0)

            ClosePort()
            outFile.Close()
            CloseProgressBar()

            ' Once the raw reply is on disk, ler_temp and then DesmontaStringDx run in that order,
            ' and the message list is rebuilt afterwards.
            OpenProgressBar("Lendo arquivo...", 300)
            ler_temp()
            DesmontaStringDx()

            lvwMsgFillAll()
        Else
            ' If the port could not be opened, only the progress bar is closed.
            frmProgressBar.Close()
        End If

    End Function

#End Region

End Class
