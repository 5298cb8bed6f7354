Imports ElvaFen

''' <summary>
''' The Hardware jobs, run from frmMain's menus against the device stand-in on the serial line
''' that tests/run.sh starts (its end in ELVAFEN_PORT, what it received in ELVAFEN_DEVICE_LOG).
''' </summary>
Public Class DeviceTests

    ''' <summary>
    ''' Builds a handler for ui.Answer that types the PIN into frmPin and clicks btnOK, the same
    ''' path a user takes before a job runs.
    ''' </summary>
    Private Shared Function Pin(ByVal value As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(f, frmPin).txtPin.Text = value
                   DirectCast(f, frmPin).btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>The main window, pointed at the stand-in's end of the line.</summary>
    Private Shared Function Connected(ByVal ui As Ui) As frmMain
        Dim frm As frmMain = ui.Main()
        ' OpenPort reads the port name and baud rate from the shared settings each time, so
        ' writing them here is enough without going through frmSerial.
        Global.ElvaFen.My.MySettings.Default.SerialPort = Environment.GetEnvironmentVariable("ELVAFEN_PORT")
        Global.ElvaFen.My.MySettings.Default.BaudRate = 38400
        Return frm
    End Function

    Private Shared Function DeviceLog() As String()
        Using reader As New StreamReader(New FileStream(Environment.GetEnvironmentVariable("ELVAFEN_DEVICE_LOG"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub GravarThenLerGivesTheTableBack()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = Connected(ui)
                Dim msg As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
                ' Table.Fill and Table.AssertSame work as a pair: the table filled here is the one
                ' checked after it has gone to the device and come back.
                Table.Fill(frm)
                ui.Answer(Pin("1234"))
                frm.tsmGravar.PerformClick()
                Assert.Equal({"Configuracao gravada. Deseja colocar TelviZa em Modo Execução?"}, ui.Messages)

                frm.tsmNovo.PerformClick()
                ' The field is fetched again after Novo, so the checks below see the object the
                ' form now uses.
                msg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
                Assert.Equal("", msg.m_strMsg(1))
                ui.Answer(Pin("1234"))
                frm.tsmLer.PerformClick()

                ' The Gravar question is still the only box, so Ler adds none of its own.
                Assert.Single(ui.Messages)
                Table.AssertSame(frm, False)
                ' Columns follow lvwMsgFill: index, origin, message, E1 to E4, then S1 to S4; here
                ' E2 is OFF, E4 ON, S1 ON and the rest "-".
                Assert.Equal({"7", "IO", msg.m_strMsg(7), "-", "OFF", "-", "ON", "ON", "-", "-", "-"},
                             frm.MessageList.Items(6).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub RunStopAndThePinJobsReachTheDevice()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = Connected(ui)
                ui.Answer(Pin("1234"))
                frm.tsmRun.PerformClick()
                ui.Answer(Pin("1234"))
                frm.tsbStop.PerformClick()
                ' Each request goes out as "PIN command value"; Run sends RUN 1 and Stop sends RUN
                ' 0.
                Assert.Equal({"1234 RUN 1", "1234 RUN 0"}, DeviceLog().Skip(DeviceLog().Length - 2))

                ui.Answer(Pin("5678"))
                frm.tsmAlteraSenha.PerformClick()
                ' The new PIN is sent under itself and is also kept in the settings.
                Assert.Equal("5678 PIN 5678", DeviceLog().Last())
                Assert.Equal("5678", Global.ElvaFen.My.MySettings.Default.PIN)

                ' Yes answers the reset question; the device forgets its PIN on RESET_1112 and
                ' gives no reply, and the PIN is then sent again.
                ui.Replies.Enqueue(DialogResult.Yes)
                ui.Answer(Pin("1234"))
                frm.tsmReset.PerformClick()
                Assert.Equal({"RESET_1112", "1234 PIN 1234"}, DeviceLog().Skip(DeviceLog().Length - 2))
                ' Run, Stop and the PIN change show no boxes; only the reset question is recorded.
                Assert.Equal({"Tem certeza que quer resetar sua senha? "}, ui.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub VersaoShowsTheDevicesFirmwareText()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = Connected(ui)
                frm.tsmVersao.PerformClick()
                Assert.Equal("I/O stand-in, firmware 1.0", ui.Messages.Single().TrimEnd(" "c, ChrW(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub EnviarSendsTheSlotsFrameAndReportsTheAnswer()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = Connected(ui)
                Dim msg As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
                ' Only slot 5 gets an origin and an address; slot 6 keeps its defaults.
                msg.m_strOrigem(5) = "Celular"
                msg.m_nEndDx(5) = 3
                For Each row As Integer In {5, 6}
                    ' Cancel closes the dialog without OK, so lvwMsg_DoubleClick writes nothing
                    ' back and does not redraw the row.
                    ui.Answer(Sub(f)
                                  DirectCast(f, frmIndices).btnEnviar.PerformClick()
                                  DirectCast(f, frmIndices).btnCancel.PerformClick()
                              End Sub)
                    ui.Answer(Pin("1234"))
                    ' The double-click handler reads SelectedItems(0), so exactly one row is
                    ' selected first; rows are zero-based, hence row - 1.
                    frm.MessageList.SelectedItems.Clear()
                    frm.MessageList.Items(row - 1).Selected = True
                    Ui.Invoke(frm.MessageList, "OnDoubleClick", EventArgs.Empty)
                Next
                ' Expected boxes, in order: the sent notice, then the timeout and the failure
                ' notice.
                Assert.Equal({"Mensagem Enviada!", "Timeout. Não recebeu resposta do equipamento.", "Falha no comando! Mensagem não foi enviada."}, ui.Messages)
            End Sub)
    End Sub

    Private Shared Function ProgressShown() As Boolean
        ' InvokeRequired is checked first so that Visible is only read on the thread that owns the
        ' form.
        Return Application.OpenForms.OfType(Of frmProgressBar)().Any(Function(f) Not f.InvokeRequired AndAlso f.Visible)
    End Function

    <Fact>
    Public Sub AShortPinOrAMissingPortStopsTheJob()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = Connected(ui)
                Dim sent As Integer = DeviceLog().Length
                Global.ElvaFen.My.MySettings.Default.PIN = "1234"
                ' A three-digit PIN stops Gravar with an error box before anything is sent.
                ui.Answer(Pin("123"))
                frm.tsmGravar.PerformClick()
                Global.ElvaFen.My.MySettings.Default.SerialPort = "/dev/no-such-port"
                ui.Answer(Pin("1234"))
                ' OpenPort shows its own box and returns False, and tsmRun then shows the in-use
                ' box, so one failure gives two messages.
                frm.tsmRun.PerformClick()
                Assert.Equal({"Erro no PIN digitado", "Erro ao abrir Porta Serial!", "Porta Serial esta em uso por outro aplicativo."}, ui.Messages)

                ' Gravar closes its progress window; a new PIN is not kept.
                ui.Answer(Pin("1234"))
                frm.tsmGravar.PerformClick()
                Assert.False(ProgressShown())
                ui.Answer(Pin("9999"))
                frm.tsmAlteraSenha.PerformClick()
                ui.Replies.Enqueue(DialogResult.Yes)
                ui.Answer(Pin("9999"))
                frm.tsmReset.PerformClick()
                ' Both PIN jobs fail at the bad port, so the stored PIN stays 1234.
                Assert.Equal("1234", Global.ElvaFen.My.MySettings.Default.PIN)

                ' With no port set, Versão and Run say so.
                ui.Messages.Clear()
                Global.ElvaFen.My.MySettings.Default.SerialPort = ""
                frm.tsmVersao.PerformClick()
                Assert.False(ProgressShown())
                ui.Answer(Pin("1234"))
                frm.tsmRun.PerformClick()
                ' With an empty port name OpenPort says the port is not set; Versão shows that
                ' alone, while Run adds its in-use box after it.
                Assert.Equal({"Porta serial nao configurada!", "Porta serial nao configurada!", "Porta Serial esta em uso por outro aplicativo."}, ui.Messages)
                ' The log has not grown, so nothing in this test reached the device.
                Assert.Equal(sent, DeviceLog().Length)
            End Sub)
    End Sub

    ''' <summary>A short reply as the device's LTA gives it, each section with its count of lines.</summary>
    Private Shared Function Reply(ByVal permissao As String, ByVal otl As String) As String
        ' Repeats one value n times, each followed by CRLF, to fill a section with its count of
        ' lines.
        Dim lines As Func(Of Integer, String, String) = Function(n, v) String.Concat(Enumerable.Repeat(v & vbCrLf, n))
        Return "Fones:" & vbCrLf & "5550001" & vbCrLf & "Permissoes:" & vbCrLf & permissao & vbCrLf & "SMS:" & vbCrLf & "Nivel" & vbCrLf &
            "MSG:" & vbCrLf & lines(32, New String(" "c, 13)) & "NUM:" & vbCrLf & "0" & vbCrLf & otl & "LIN:" & vbCrLf & "+005 -003 +100 2" & vbCrLf &
            "MSG:" & vbCrLf & "EntradaLiga:" & vbCrLf & "1" & vbCrLf & lines(3, "0") & "EntradaDesliga:" & vbCrLf & lines(4, "0") &
            "SaidaLiga:" & vbCrLf & lines(32, "0") & "SaidaDesliga:" & vbCrLf & lines(32, "0") & "ContaPulsos:" & vbCrLf & lines(4, "0") &
            "ContadorRapido:" & vbCrLf & lines(2, "0") & "Pulso:" & vbCrLf & "7" & vbCrLf &
            "DXQ:" & vbCrLf & ChrW(1) & ChrW(4) & ChrW(0) & vbCrLf & "DXA:" & vbCrLf & "OK" & ChrW(2) & ChrW(1) & vbCrLf
    End Function

    <Fact>
    Public Sub LerStopsAtAMissingOrBadReplyAndReadsOneWithoutOtl()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Dim msg As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
                Dim file As String = FileIO.SpecialDirectories.MyDocuments & "\rxtelviza.txt"
                ' With the file gone, the first read fails with VB error 53, file not found.
                IO.File.Delete(file)
                Ui.Invoke(frm, "ler_temp")
                ' "x" as the permission value makes this read stop with a second box.
                IO.File.WriteAllText(file, Reply("x", "OTL:" & vbCrLf & "222" & vbCrLf & "CSD:" & vbCrLf & "000 000 000" & vbCrLf))
                Ui.Invoke(frm, "ler_temp")
                Assert.Equal(2, ui.Messages.Count)
                Assert.StartsWith("Erro 53,", ui.Messages(0))

                ' A reply from an older device, with no OTL or CSD, is read to its end.
                IO.File.WriteAllText(file, Reply("5", ""))
                Ui.Invoke(frm, "ler_temp")
                ' The count stays at 2, so a reply without OTL or CSD is read without a box.
                Assert.Equal(2, ui.Messages.Count)
                ' The LIN line "+005 -003 +100 2" gives A1 5, A2 -3 and BB 100, and Pulso's first
                ' line gives 7.
                Assert.Equal({5, -3, 100, 7}, {msg.m_nA1(1), msg.m_nA2(1), msg.m_nBB(1), msg.m_nPulso(1)})
                ' The first EntradaLiga value 1 turns on input 1 for message 1.
                Assert.True(msg.getCheckAt(3, 1) And msg.getCheckAtInOn(1, 1))
            End Sub)
    End Sub

End Class
