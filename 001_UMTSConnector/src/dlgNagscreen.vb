''' <summary>
''' Shows a countdown dialog that keeps itself above other windows and lets the user close it or
''' request registration. Loading the form starts nagTimer, whose ticks count nagTime down and
''' relabel OK_Button until the count reaches zero, then enable the button. Timer1 separately pushes
''' the window to the top of the z-order on every tick. Both OK and the registration link set
''' DialogResult to OK and dispose the form.
''' </summary>
Public Class dlgNagscreen

    ''' <summary>
    ''' Remaining ticks before OK is enabled; starting at 10, the label reads OK [9] after the first
    ''' tick and plain OK after the tenth.
    ''' </summary>
    Dim nagTime As Integer = 10
    Const HWND_TOPMOST = -1
    Const SWP_NOSIZE = 1
    Const SWP_NOMOVE = 2

    Private Declare Function SetWindowPos Lib "user32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Int32, ByVal Y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal uFlags As Int32) As Boolean


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgNagscreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.nagTimer.Start()
        Me.Focus()
    End Sub

    Private Sub nagTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nagTimer.Tick
        nagTime -= 1
        OK_Button.Text = "OK [" & nagTime.ToString() & "]"

        ' Stopping the timer at exactly zero keeps the count from going negative.
        If nagTime = 0 Then
            nagTimer.Stop()
            OK_Button.Text = "OK"
            OK_Button.Enabled = True

        End If

        Me.Refresh()
        

    End Sub

    ' Register
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the default mail handler with a prefilled subject and a URL-encoded form body.
        Process.Start("mailto:registration@vendor.example?subject=Registration of UMTS-Connector&body=Please%20fill%20out%20the%20following%20form.%20We%20will%20send%20you%20a%20serialnumber%20as%20soon%20as%20we%20read%20through%20your%20mail.%0A%0AName%3A%0A%0ALocation%3A%0A%0ACarrier%3A%0A%0AWhere%20did%20you%20hear%20about%20UMTS%20Connector%3A%0A%0ADo%20you%20like%20it%3F%20Why%3F%20/%20Why%20not%3F%3A")

        Me.DialogResult = DialogResult.OK
        Me.Dispose()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' SWP_NOMOVE Or SWP_NOSIZE (3) makes the zero position and size ignored, so only the
        ' z-order changes.
        SetWindowPos(Me.Handle, New IntPtr(HWND_TOPMOST), 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
    End Sub
End Class
