''' <summary>
''' Collects a new connection's name, APN, username and password. OK sets the OK result, passes the
''' four fields to frmMain.CreateConnection, then calls frmMain.RefreshConnections in that order,
''' and closes. Cancel only closes.
''' </summary>
Public Class dlgNewConnection

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        frmMain.CreateConnection(txtName.Text, txtAPN.Text, txtUsername.Text, txtPassword.Text)
        frmMain.RefreshConnections()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
