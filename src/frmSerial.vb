Public Class frmSerial

    ' The same dialog is shown again and again, so it reads the settings each time it appears.
    Private Sub frmSerial_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            cboPorta.Items.Clear()
            cboPorta.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())
            cboPorta.Text = My.Settings.SerialPort
            cboBaud.SelectedItem = CStr(My.Settings.BaudRate)
        End If
    End Sub

    ' Only OK writes the choice back; Cancel leaves the settings as they were.
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        My.Settings.SerialPort = cboPorta.Text
        If cboBaud.SelectedIndex >= 0 Then My.Settings.BaudRate = CInt(cboBaud.Text)
    End Sub

End Class
