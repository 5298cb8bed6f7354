''' <summary>
''' Shows and edits eight numbered phone slots held in frmMain.m_strTelefone, indexed 1 to 8, with
''' My.Settings.totalTelefones counting how many slots are in use. Each edit goes through the
''' frmEditaTelefone dialog and is written straight into the shared array, after which the list is
''' rebuilt from that array. Adding and editing past the counter both open the slot just after it
''' and raise the counter only when the dialog saves; removing blanks a slot without lowering the
''' counter.
''' </summary>
Public Class frmTelefones

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Edits are already stored in the shared array when made, so closing here keeps them.
        Call Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closing does not undo changes already written to the shared array.
        Call Close()
    End Sub

    Private Sub frmTelefones_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call fillTelefones()
    End Sub

    Private Sub fillTelefones()
        Dim i As Byte
        Dim lvwitm As ListViewItem
        lvwTelefones.Items.Clear()
        ' Rows are built in order 1 to 8, so row position plus one equals the slot number other
        ' handlers rely on.
        For i = 1 To 8
            ' The second constructor argument is the image key, so the phone number also serves as
            ' that key.
            lvwitm = New ListViewItem(i.ToString, frmMain.m_strTelefone(i))
            lvwitm.SubItems.Add(frmMain.m_strTelefone(i))
            lvwTelefones.Items.Add(lvwitm)
        Next

    End Sub

    Private Sub lvwTelefones_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwTelefones.DoubleClick
        If lvwTelefones.SelectedItems.Count = 1 Then
            With lvwTelefones.SelectedItems(0)
                frmEditaTelefone.txtIndice.Text = .Text
                frmEditaTelefone.txtTelefone.Text = .SubItems(1).Text
                If frmEditaTelefone.ShowDialog(Me) = DialogResult.OK Then
                    .Text = frmEditaTelefone.txtIndice.Text
                    .SubItems(1).Text = frmEditaTelefone.txtTelefone.Text
                    ' Writes by row position, while the row label may now show whatever index was
                    ' typed in the dialog.
                    frmMain.m_strTelefone(.Index + 1) = .SubItems(1).Text
                End If
            End With
        End If
    End Sub

    Private Sub lvwTelefones_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwTelefones.SelectedIndexChanged

    End Sub

    Private Sub btnAdiciona_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdiciona.Click
        ' With totalTelefones at 3 this opens slot 4 and on save raises the count to 4; at 8 it
        ' asks for slot 9, nothing opens and the count stays.
        If AbreTelefone(My.Settings.totalTelefones + 1) Then
            My.Settings.totalTelefones = My.Settings.totalTelefones + 1
            Call fillTelefones()
        End If
    End Sub
    Private Function AbreTelefone(nIndice As Integer)
        If (nIndice > 0 And nIndice <= 8) Then
            frmEditaTelefone.txtIndice.Text = CStr(nIndice)
            frmEditaTelefone.txtTelefone.Text = frmMain.m_strTelefone(nIndice)

            If frmEditaTelefone.ShowDialog(Me) = DialogResult.OK Then
                ' The index is read back from the entry dialog, so the number is saved at the
                ' position typed there, not necessarily the one offered. A position that is not a
                ' number from 1 to 8 saves nothing.
                If Not IsNumeric(frmEditaTelefone.txtIndice.Text) OrElse CInt(frmEditaTelefone.txtIndice.Text) < 1 OrElse CInt(frmEditaTelefone.txtIndice.Text) > 8 Then Return False
                nIndice = CInt(frmEditaTelefone.txtIndice.Text)
                frmMain.m_strTelefone(nIndice) = frmEditaTelefone.txtTelefone.Text
                Return True
            End If

        End If
        Return False
    End Function

    Private Sub btnEdita_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdita.Click
        If lvwTelefones.SelectedItems.Count = 1 Then
            With lvwTelefones.SelectedItems(0)
                ' A slot within the counted range is edited in place; any slot beyond it instead
                ' opens the slot just after the count.
                If CDbl(.Text) <= My.Settings.totalTelefones Then
                    Call AbreTelefone(CInt(.Text))
                ElseIf AbreTelefone(My.Settings.totalTelefones + 1) Then
                    My.Settings.totalTelefones = My.Settings.totalTelefones + 1
                End If
                Call fillTelefones()
            End With
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        If lvwTelefones.SelectedItems.Count = 1 Then
            Dim nIndice As Integer = CInt(lvwTelefones.SelectedItems(0).Text)
            If (nIndice > 0 And nIndice <= 8) Then
                ' Clearing by position works because row nIndice-1 always holds slot nIndice after
                ' a refill.
                lvwTelefones.Items.Item(nIndice - 1).SubItems(1).Text = ""
                lvwTelefones.Items.Item(nIndice - 1).Text = nIndice.ToString
                ' totalTelefones is left unchanged, so the count no longer drops when a slot is
                ' emptied.
                frmMain.m_strTelefone(nIndice) = ""
            End If

        End If
    End Sub
End Class
