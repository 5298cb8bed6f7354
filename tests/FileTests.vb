Imports ElvaFen

''' <summary>Novo, Salvar, Salvar como, Abrir, Serial and WriteXML/ReadXML, from frmMain's menus.</summary>
Public Class FileTests

    ''' <summary>
    ''' A GUID in "N" format gives 32 hex digits with no hyphens, so each call names a temp file
    ''' that no other test or earlier run has touched.
    ''' </summary>
    Private Shared Function NewPath() As String
        Return Path.Combine(Path.GetTempPath(), "elvafen-" & Guid.NewGuid().ToString("N") & ".gsd")
    End Function

    ''' <summary>
    ''' Queues the handler for the next dialog that is not a message box, so it must be called
    ''' before the click that opens the file dialog. The handler ignores the form it is given and
    ''' types into the FileDialog component passed here.
    ''' </summary>
    Private Shared Sub Choose(ByVal ui As Ui, ByVal dialog As FileDialog, ByVal file As String)
        ui.Answer(Sub(f) Ui.ChooseFile(dialog, file))
    End Sub

    <Fact>
    Public Sub ATableSavedAndOpenedAgainComesBackWhole()
        Dim file As String = NewPath()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Table.Fill(frm)
                ' Set through reflection, which also reaches a field that frmMain does not expose.
                Ui.SetField(frm, "m_strOperadora", "1058")
                frm.m_strPortaSerial = "/dev/ttyS3"
                frm.m_strBaudSerial = "57600"
                Choose(ui, frm.SaveFileDialog1, file)
                frm.tsmSalvarComo.PerformClick()
                ' More than 4096 bytes shows that the whole table was written, not just a header.
                Assert.True(New FileInfo(file).Length > 4096)

                frm.tsmNovo.PerformClick()
                ' Cleared so that the check below can only pass if Abrir read the port back from
                ' the file.
                frm.m_strPortaSerial = ""
                Choose(ui, frm.OpenFileDialog1, file)
                frm.tsmAbrir.PerformClick()

                ' Across Novo and Abrir exactly one save prompt appears. With Replies empty, Ui
                ' answers it No, so the file is not rewritten before it is opened.
                Assert.Equal({"Deseja salvar as alterações?"}, ui.Messages)
                ' With all set to True, origin and destination are compared too, since only a file
                ' keeps them.
                Table.AssertSame(frm, True)
                Assert.Equal({"1058", "/dev/ttyS3", "57600"}, {Ui.Field(frm, "m_strOperadora"), frm.m_strPortaSerial, frm.m_strBaudSerial})
                ' Slot 7 from Table.Fill sets InOn only for input 4 (7 Mod 4 = 3), InOff only for
                ' input 2 (7 Mod 5 = 2), OutOn only for output 1 ((7+1) Mod 4 = 0) and OutOff for
                ' none (7*d Mod 7 = 0). These match the row -, OFF, -, ON then ON, -, -, -.
                Assert.Equal({"7", "Celular", "Alarme 07 nivel # fora da faixa", "-", "OFF", "-", "ON", "ON", "-", "-", "-"},
                             frm.MessageList.Items(6).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))

                ' Salvar writes over the open file without asking.
                frm.m_strTelefone(2) = "5550000"
                ' Nothing is queued for a file dialog here, so a dialog asking where to save would
                ' stay open until Run's three-minute timeout.
                frm.tsbSalvar.PerformClick()
                ' The phone must appear as a line of its own, not merely inside another line.
                Assert.Contains("5550000", IO.File.ReadAllLines(file))
            End Sub)
    End Sub

    <Fact>
    Public Sub NovoAsksWhenAFileIsOpenAndCancelKeepsTheTable()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Table.Fill(frm)
                ' A path that does not exist yet stands for an open file, which is what makes Novo
                ' ask before clearing.
                Ui.SetField(frm, "m_strPath", NewPath())
                ' Tick reads Replies when the message box appears, so the reply has to be queued
                ' before the click.
                ui.Replies.Enqueue(DialogResult.Cancel)
                frm.tsbNovo.PerformClick()
                ' Table.Phone(1) is "5551" followed by Format(1234567, "0000000"), giving
                ' "55511234567".
                Assert.Equal(Table.Phone(1), frm.m_strTelefone(1))

                ' Yes saves the open file first.
                For Each novo As ToolStripItem In {frm.tsbNovo, frm.tsmNovo}
                    Dim file As String = NewPath()
                    Table.Fill(frm)
                    Ui.SetField(frm, "m_strPath", file)
                    ui.Replies.Enqueue(DialogResult.Yes)
                    novo.PerformClick()
                    Assert.Contains(Table.Phone(1), IO.File.ReadAllLines(file))
                Next

                Table.Fill(frm)
                Ui.SetField(frm, "m_strPath", NewPath())
                ui.Replies.Enqueue(DialogResult.No)
                frm.tsmNovo.PerformClick()
                ' There are four prompts: the Cancel one, the two answered Yes in the loop, and
                ' this one answered No.
                Assert.Equal(Enumerable.Repeat("Deseja salvar as alterações?", 4), ui.Messages)
                ' MSG is read only after the click, because Novo may have put a new CMsg in the
                ' field.
                Dim msg As CMsg = DirectCast(Ui.Field(frm, "MSG"), CMsg)
                Assert.All(Enumerable.Range(1, 8), Sub(j) Assert.Equal("", frm.m_strTelefone(j)))
                ' For each of the 32 slots, No must leave the slot not consistent, with its first
                ' check cleared and a pulse of 0.
                Assert.All(Enumerable.Range(1, 32), Sub(i) Assert.False(msg.isConsistent(i) Or msg.getCheckAt(i, 1) Or msg.m_nPulso(i) <> 0))
                Assert.Equal(32, frm.MessageList.Items.Count)
                ' The list keeps 32 rows, but row 32 is left with only its number column.
                Assert.Equal(1, frm.MessageList.Items(31).SubItems.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub SerialKeepsThePortChosenOnOkAndSalvarWritesIt()
        Dim file As String = NewPath()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                ' The first handler serves the dialog opened from the menu item and confirms the
                ' new port and baud with OK.
                ui.Answer(Sub(f)
                              Dim dlg As frmSerial = DirectCast(f, frmSerial)
                              dlg.cboPorta.Text = "/dev/ttyUSB7"
                              dlg.cboBaud.SelectedItem = "19200"
                              dlg.btnOK.PerformClick()
                          End Sub)
                frm.SerialToolStripMenuItem.PerformClick()
                ' The second handler serves the dialog opened from the toolbar button. It first
                ' checks that the kept values are shown again, then changes them and cancels.
                ui.Answer(Sub(f)
                              Dim dlg As frmSerial = DirectCast(f, frmSerial)
                              Assert.Equal({"/dev/ttyUSB7", "19200"}, {dlg.cboPorta.Text, dlg.cboBaud.Text})
                              dlg.cboPorta.Text = "/dev/ttyS0"
                              dlg.cboBaud.SelectedItem = "1200"
                              dlg.btnCancel.PerformClick()
                          End Sub)
                frm.tsbSerial.PerformClick()
                ' Cancel must discard the second dialog's edits.
                Assert.Equal({"/dev/ttyUSB7", "19200"}, {frm.m_strPortaSerial, frm.m_strBaudSerial})

                ' With no file open, Salvar asks first: No writes nothing, Yes asks where.
                ui.Replies.Enqueue(DialogResult.No)
                frm.tsmSalvar.PerformClick()
                Assert.False(IO.File.Exists(file))
                ' Yes goes to Replies for the message box, and Choose goes to the handler queue
                ' for the save dialog. The two queues are independent, so only the order within
                ' each queue matters.
                ui.Replies.Enqueue(DialogResult.Yes)
                Choose(ui, frm.SaveFileDialog1, file)
                frm.tsmSalvar.PerformClick()
                Dim lines As String() = IO.File.ReadAllLines(file)
                ' The third and fourth lines hold the serial settings, and a baud of 19200 is
                ' written as "Baud:4", not as the rate text.
                Assert.Equal({"Port: /dev/ttyUSB7", "Baud:4"}, lines.Skip(2).Take(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteXmlThenReadXmlGivesTheSameTable()
        Dim file As String = Path.ChangeExtension(NewPath(), ".xml")
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Table.Fill(frm)
                frm.WriteXML(file)
                ' A fresh CMsg makes sure that ReadXML fills an empty table, so leftovers from
                ' Fill cannot make AssertSame pass.
                Ui.SetField(frm, "MSG", New CMsg())
                frm.ReadXML(file)
                Table.AssertSame(frm, True)
            End Sub)
    End Sub

End Class
