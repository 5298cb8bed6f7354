Imports ElvaFen

''' <summary>The phone list, the index dialog's buttons, printing and the plain windows.</summary>
Public Class FormTests

    ''' <summary>
    ''' The result is returned as an Action so that it can be queued with Answer. It serves one
    ''' frmEditaTelefone each time it is dequeued.
    ''' </summary>
    Private Shared Function Edit(ByVal indice As String, ByVal telefone As String) As Action(Of Form)
        Return Sub(f)
                   Dim dlg As frmEditaTelefone = DirectCast(f, frmEditaTelefone)
                   dlg.txtIndice.Text = indice
                   dlg.txtTelefone.Text = telefone
                   dlg.btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Each row becomes "position=phone" from its text and first subitem, in the order the list
    ''' shows them.
    ''' </summary>
    Private Shared Function Listed(ByVal dlg As frmTelefones) As String()
        Return dlg.lvwTelefones.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()
    End Function

    ''' <summary>
    ''' The row is 1-based, and the earlier selection is cleared so that buttons and double-clicks
    ''' act on this row alone.
    ''' </summary>
    Private Shared Sub SelectRow(ByVal dlg As frmTelefones, ByVal row As Integer)
        dlg.lvwTelefones.SelectedItems.Clear()
        dlg.lvwTelefones.Items(row - 1).Selected = True
    End Sub

    <Fact>
    Public Sub ThePhoneListAddsEditsRemovesAndCopiesBackOnOk()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                frm.m_strTelefone(1) = "5551111"
                frm.m_strTelefone(2) = "5552222"
                ' totalTelefones is a shared settings value that later steps in this test read and
                ' change, so it is set to match the two phones filled in.
                Global.ElvaFen.My.MySettings.Default.totalTelefones = 2
                ' This handler serves frmTelefones. The three Edit handlers queued after it serve,
                ' in order, the edit dialogs opened from inside it: Adiciona, Edita on row 1, then
                ' the double-click on row 8.
                ui.Answer(Sub(f)
                              Dim dlg As frmTelefones = DirectCast(f, frmTelefones)
                              Assert.Equal({"1=5551111", "2=5552222", "3=", "4=", "5=", "6=", "7=", "8="}, Listed(dlg))
                              dlg.btnAdiciona.PerformClick()
                              SelectRow(dlg, 1)
                              dlg.btnEdita.PerformClick()
                              SelectRow(dlg, 2)
                              ' Removing row 2 clears 5552222 from its position.
                              dlg.btnRemove.PerformClick()
                              SelectRow(dlg, 8)
                              ' OnDoubleClick is protected, so it is called through reflection to
                              ' act as a double-click on the selected row.
                              Ui.Invoke(dlg.lvwTelefones, "OnDoubleClick", EventArgs.Empty)
                              Assert.Equal({"1=5559999", "2=", "3=5553333", "4=", "5=", "6=", "7=", "8=5558888"}, Listed(dlg))
                              dlg.btnOK.PerformClick()
                          End Sub)
                ui.Answer(Edit("3", "5553333"))
                ui.Answer(Edit("1", "5559999"))
                ui.Answer(Edit("8", "5558888"))
                frm.tsmTelefones.PerformClick()
                ' Position 0 of m_strTelefone is not part of the list, so Skip(1) gives positions
                ' 1 to 8.
                Assert.Equal({"5559999", "", "5553333", "", "", "", "", "5558888"}, frm.m_strTelefone.Skip(1))
                ' Three positions now hold numbers: 5559999, 5553333 and 5558888.
                Assert.Equal(3, Global.ElvaFen.My.MySettings.Default.totalTelefones)

                ' A position typed outside 1 to 8 saves nothing. A row edited in place is kept, as
                ' any other change is, also on Cancel. With eight numbers counted, Adiciona opens
                ' nothing.
                ui.Answer(Sub(f)
                              Dim dlg As frmTelefones = DirectCast(f, frmTelefones)
                              Assert.Equal("1=5559999", Listed(dlg)(0))
                              dlg.btnAdiciona.PerformClick()
                              SelectRow(dlg, 4)
                              Ui.Invoke(dlg.lvwTelefones, "OnDoubleClick", EventArgs.Empty)
                              Global.ElvaFen.My.MySettings.Default.totalTelefones = 8
                              ' With eight counted, no dialog opens here, so no handler is
                              ' consumed and the queue is left empty.
                              dlg.btnAdiciona.PerformClick()
                              dlg.btnCancel.PerformClick()
                          End Sub)
                ui.Answer(Edit("9", "5559090"))
                ui.Answer(Edit("4", "5554444"))
                frm.tsbTelefones.PerformClick()
                Assert.Equal({"5559999", "", "5553333", "5554444", "", "", "", "5558888"}, frm.m_strTelefone.Skip(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheIndexDialogShowsEachSlotsOwnOriginAndLocks()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                ' For each index dialog, this records whether chkCelOrigem was checked and chkEL1
                ' was enabled when its handler started.
                Dim seen As New List(Of Boolean())
                Dim open As Action(Of Integer, Action(Of frmIndices)) =
                    Sub(row, edit)
                        ui.Answer(Sub(f)
                                      Dim dlg As frmIndices = DirectCast(f, frmIndices)
                                      seen.Add({dlg.chkCelOrigem.Checked, dlg.chkEL1.Enabled})
                                      edit(dlg)
                                  End Sub)
                        ' The earlier selection is cleared so that the double-click opens only the
                        ' given row.
                        frm.MessageList.SelectedItems.Clear()
                        frm.MessageList.Items(row - 1).Selected = True
                        Ui.Invoke(frm.MessageList, "OnDoubleClick", EventArgs.Empty)
                    End Sub
                ' Slot 1 counts input 1 three times, which locks that input in slots that don't count it.
                open(1, Sub(dlg)
                            dlg.chkCelOrigem.Checked = True
                            dlg.txtContaE1.Text = "3"
                            dlg.btnOK.PerformClick()
                        End Sub)
                open(2, Sub(dlg) dlg.btnCancel.PerformClick())
                open(1, Sub(dlg) dlg.btnCancel.PerformClick())
                ' Row 2 sees chkEL1 disabled because slot 1 counts input 1. Reopening row 1 shows
                ' that its origin was kept and its own input 1 stays enabled.
                Assert.Equal({New Boolean() {False, True}, New Boolean() {False, False}, New Boolean() {True, True}}, seen)

                ' AbreMensagem lists the eight phones of the settings in the index dialog.
                Global.ElvaFen.My.MySettings.Default.TEL08 = "5558888"
                ' Cancel on this dialog makes AbreMensagem return False. The eighth row of the
                ' default frmIndices instance's phone list is then expected to show TEL08.
                ui.Answer(Sub(f) DirectCast(f, frmEditaTelefone).btnCancel.PerformClick())
                Assert.False(CBool(Ui.Invoke(frm, "AbreMensagem", 1)))
                Assert.Equal("5558888", Global.ElvaFen.My.MyProject.Forms.frmIndices.lvwTelefones.Items(7).SubItems(1).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AdicionaAndEditaOpenTheIndexDialog()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Dim opened As New List(Of String)
                ' Each button gets its own handler queued just before its click. The handler
                ' records the dialog's name and cancels.
                For Each button As Button In {frm.Button3, frm.Button5}
                    ui.Answer(Sub(f)
                                  opened.Add(f.Name)
                                  DirectCast(f, frmIndices).btnCancel.PerformClick()
                              End Sub)
                    button.PerformClick()
                Next
                Assert.Equal({"frmIndices", "frmIndices"}, opened)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImprimirPrintsTheMessagesWithTheirPermissionsAndThePhones()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                Table.Fill(frm)
                Dim page As New StringWriter()
                ' The Finally block restores Console.Out even if the click throws, so later output
                ' does not land in this writer.
                Dim saved As TextWriter = Console.Out
                Console.SetOut(page)
                Try
                    frm.tsbImprimir.PerformClick()
                Finally
                    Console.SetOut(saved)
                End Try
                ' Splitting on either CRLF or LF keeps the check independent of the line ending.
                Dim lines As String() = page.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.None)
                ' Single demands exactly one line for slot 5. Fill checks phone j when (5 + j) Mod
                ' 3 = 0, which holds at j = 1, 4 and 7.
                Dim row As String = lines.Single(Function(l) l.EndsWith("Alarme 05 nivel # fora da faixa"))
                ' Slot 5 reaches phones 1, 4 and 7.
                Assert.Contains(vbTab & " X    -    -   X    -    -   X    -   " & vbTab, row)
                Assert.Contains(lines, Function(l) l.EndsWith(vbTab & Table.Phone(8)))
                ' Printing must not show any message box.
                Assert.Empty(ui.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub SobreDebugAndSinalOpenTheirWindowsAndSairCloses()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                ui.Answer(Sub(f)
                              Assert.Equal("ElvaFen", DirectCast(f, AboutBox1).lblProductName.Text)
                              DirectCast(f, AboutBox1).btnOK.PerformClick()
                          End Sub)
                frm.SobreQuareLixToolStripMenuItem.PerformClick()
                For Each item As ToolStripMenuItem In {frm.tsmDebug, frm.tsmSinal}
                    ' Each frmPin is confirmed with OK before its window opens.
                    ui.Answer(Sub(f) DirectCast(f, frmPin).btnOK.PerformClick())
                    item.PerformClick()
                Next
                ' Only visible forms are counted, so the Debug and signal windows must have been
                ' shown, not merely created.
                Dim shown As String() = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Select(Function(f) f.Text).ToArray()
                Assert.Contains("Debug", shown)
                Assert.Contains("Nível do Sinal da Antena", shown)
                frm.tsmSair.PerformClick()
                ' Sair must dispose the main window, not just hide it.
                Assert.True(frm.IsDisposed)
            End Sub)
    End Sub

End Class
