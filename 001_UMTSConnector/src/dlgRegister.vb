''' <summary>
''' Checks a registration key against frmMain.RegKey. On load, if My.Settings.RegKey already
''' matches, it shows a registered message and fills and disables the text box. OK saves the entered
''' text to My.Settings.RegKey only when it matches and the box is enabled. A mismatch shows an
''' error instead, and a disabled box skips both branches. OK returns the OK result even after a
''' wrong key.
''' </summary>
Public Class dlgRegister

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        If TextBox1.Text = frmMain.RegKey And TextBox1.Enabled Then
            My.Settings.RegKey = TextBox1.Text
            MsgBox("Thank you for registering this product")
        ElseIf TextBox1.Enabled Then
            MsgBox("The key you entered is NOT correct")
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.RegKey = frmMain.RegKey Then
            Label1.Text = "This product is already registered. Thank you!"
            TextBox1.Enabled = False
            TextBox1.Text = My.Settings.RegKey
        End If
    End Sub
End Class
