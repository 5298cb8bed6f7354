Imports ElvaFen

''' <summary>
''' These tests start from the program's own startup and from a double-click on a row, each run
''' through Ui.Run.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheStartOpensTheMainWindowWithItsThirtyTwoRows()
        Ui.Run(
            Sub(ui)
                Dim rows As New List(Of String)
                Dim menus As New List(Of String)
                Dim idle As EventHandler = Nothing
                ' This runs once the message loop is idle, after the main window is up. It removes
                ' itself first so that it does its work once, and closing the main window ends
                ' Application.Run.
                idle = Sub(s, e)
                           RemoveHandler Application.Idle, idle
                           Dim frm As frmMain = Global.ElvaFen.My.MyProject.Forms.frmMain
                           rows.AddRange(frm.MessageList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                           menus.AddRange(frm.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                           frm.Close()
                       End Sub
                AddHandler Application.Idle, idle
                ' Run blocks until the main window closes, so rows and menus are filled when the
                ' checks run.
                Global.ElvaFen.My.MyProject.Application.Run(New String() {})
                Assert.Equal(Enumerable.Range(1, 32).Select(Function(i) CStr(i)), rows)
                Assert.Equal({"Arquivo", "Editar", "Visualizar", "Hardware", "Ajuda"}, menus)
            End Sub)
    End Sub

    <Fact>
    Public Sub ADoubleClickedRowIsEditedInTheIndexDialogAndShown()
        Ui.Run(
            Sub(ui)
                Dim frm As frmMain = ui.Main()
                ui.Answer(Sub(f)
                              Dim dlg As frmIndices = DirectCast(f, frmIndices)
                              Assert.Equal("ÍNDICE - 03", dlg.Text)
                              dlg.chkCelOrigem.Checked = True
                              dlg.txtSMS.Text = "Nivel alto"
                              dlg.chkEL2.Checked = True
                              dlg.chkSD4.Checked = True
                              dlg.btnOK.PerformClick()
                          End Sub)
                ' Items(2) is row 3, which is why the dialog's title reads "ÍNDICE - 03".
                frm.MessageList.Items(2).Selected = True
                Ui.Invoke(frm.MessageList, "OnDoubleClick", EventArgs.Empty)
                ' chkEL2 shows as ON in the fifth column and chkSD4 as OFF in the last. Every
                ' other column stays "-".
                Assert.Equal({"3", "Celular", "Nivel alto", "-", "ON", "-", "-", "-", "-", "-", "OFF"},
                             frm.MessageList.Items(2).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            End Sub)
    End Sub

End Class
