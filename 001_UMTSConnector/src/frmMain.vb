' Keeps a dial-up connection from the AxDialer control alive by pinging a configured address on a
' timer and redialing after repeated failures. The connect event starts PingTimer and sends a
' first ping. Each tick then sends an asynchronous ping and refreshes the traffic label, and
' mPing_PingCompleted routes each result to GoodPing or BadPing. Those share ConCount, a countdown
' from Fail_counter that is mirrored in the tspState progress bar and the two tray icons. When it
' runs out, a redial goes through Reconnect, and disconnect events stop the timer and refill the
' countdown.
Imports System
Imports System.Reflection
Imports System.Environment
Imports System.Net.NetworkInformation
Public Class frmMain
    ''' <summary>
    ''' Random GUID bytes created at load and handed to every SendAsync call as its user state.
    ''' </summary>
    Private mUserToken As Byte()
#Region "Threading-aware properties"
    Private WithEvents mPing As Ping
    Private mTimeOut As Integer
    Private mCmdText(1) As String
    ''' <summary>
    ''' Number of ping failures left before a redial; it starts full at Fail_counter, and tspState
    ''' uses the same value as its maximum.
    ''' </summary>
    Private ConCount As Integer = My.Settings.Fail_counter
    ''' <summary>
    ''' True while RefreshConnections fills the combo box, so that the selection change it causes
    ''' does not ask the user to connect.
    ''' </summary>
    Private firstStart As Boolean = True
#End Region

    Private mlConnection As Integer
    Private SessionTraffic As Double
    Public RegKey As String = "REGISTRATION-KEY-PLACEHOLDER"
    Public Registered As Boolean

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stored key must equal RegKey exactly; otherwise the nag dialog is shown modally
        ' before loading goes on, and the traffic label is only made visible when registered.
        If My.Settings.RegKey = RegKey Then
            Registered = True
        Else
            Registered = False
        End If

        If Not Registered Then
            dlgNagscreen.ShowDialog()
        Else
            tslTraffic.Visible = True
        End If

        tslPing.Text = ""
        tslTraffic.Text = ""

        ' Maximum is set before Value, so the assignment Value = Fail_counter is within range.
        tspState.Maximum = ConCount
        tspState.Value = ConCount

        'init ping
        mPing = New System.Net.NetworkInformation.Ping

        mUserToken = Guid.NewGuid().ToByteArray()
        PingTimer.Interval = My.Settings.Repeat_Ping + 200

        AxDialer.AutoUpdate = True

        RefreshConnections()
    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' A minimized form leaves the taskbar and is reached again through a tray icon click,
        ' which restores it.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.ShowInTaskbar = False
        End If
    End Sub

    Private Sub nfiGood_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nfiGood.Click
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True
        End If
    End Sub

    Private Sub nfiBad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nfiBad.Click
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True
        End If
    End Sub

    Private Sub nfiGood_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nfiGood.MouseDoubleClick
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
        Me.Visible = True
    End Sub

    Private Sub PingTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PingTimer.Tick
        SendPing()

        'Traffic Shizzni:
        SessionTraffic = AxDialer.BytesIn + AxDialer.BytesOut
        ' 1048576 is 1024 * 1024, so BytesIn + BytesOut of 5,242,880 shows as "Traffic: 5.0000
        ' MB", with N4 giving four decimals.
        SessionTraffic = SessionTraffic / 1048576 'EXPERIMENTAL Byte -> Kbyte(/1024) -> Mbyte(/1024)
        tslTraffic.Text = "Traffic: " + SessionTraffic.ToString("N4") + " MB"

    End Sub

    Private Sub SendPing()
        Try
            ' Example: Repeat_Ping 1000 gives a 1200 ms tick while the ping waits at most 801 ms,
            ' so each ping has normally finished before the next tick. SendAsync throws while an
            ' earlier asynchronous ping is still pending, and that case is counted as a failure
            ' too.
            mPing.SendAsync(My.Settings.Ping_IP, My.Settings.Repeat_Ping - 199, mUserToken)
        Catch ex As Exception
            Call BadPing()
        End Try
    End Sub

    'EXPERIMENTAL
    Private Sub mPing_PingCompleted(ByVal sender As Object, ByVal e As System.Net.NetworkInformation.PingCompletedEventArgs) Handles mPing.PingCompleted

        Dim reply As PingReply = e.Reply

        ' we cancelled the ping command
        If e.Cancelled = True Then
            tslPing.Text = "Ping cancelled."

        ElseIf reply Is Nothing Then
            tslPing.Text = "Ping failed."
            Call BadPing()

        Else

            ' now we can display the information
            If reply.Status = IPStatus.Success Then
                tslPing.Text = "Ping time: " + reply.RoundtripTime.ToString() + " msec."
                Call GoodPing()
            Else
                tslPing.Text = "Ping status: " + reply.Status.ToString()
                Call BadPing()
            End If

        End If

        ' The counter only goes back to Fail_counter after a good ping, a disconnect event or a
        ' redial in BadPing. If the next ping fails while it is still 0, BadPing sets it back and
        ' redials at once, so the check below does not redial a second time.
        If ConCount = 0 Then
            ' With Fail_counter 3, three failed pings take ConCount 3 → 2 → 1 → 0, and the
            ' completion of the third one redials here.
            PingTimer.Stop()
            rtbStatus.Text &= "------------------------------------------------------------------------------------------" & vbCrLf & Now.ToString("dd.MM.yyyy HH:mm:ss") & " - Reconnect " & vbCrLf
            Call Reconnect()
            PingTimer.Start()
        End If

    End Sub
    ''' <summary>
    ''' Any successful reply refills the countdown and shows the good tray icon, so a redial needs
    ''' Fail_counter failures in a row.
    ''' </summary>
    Private Sub GoodPing()
        ConCount = My.Settings.Fail_counter
        tspState.Value = ConCount

        nfiGood.Visible = True
        nfiBad.Visible = False
    End Sub
    Private Sub BadPing()
        ' At zero a failed ping sets the counter back and redials instead of counting down. This
        ' keeps ConCount, and the progress bar value, within 0..Fail_counter.
        If ConCount = 0 Then
            ConCount = My.Settings.Fail_counter
            tspState.Value = ConCount
            Call Reconnect()
        ElseIf ConCount <> 0 Then
            ConCount -= 1
            tspState.Value = ConCount

            nfiGood.Visible = False
            nfiBad.Visible = True
        End If
    End Sub

    Public Sub RefreshConnections()
        firstStart = True
        cmbConnectionNames.Items.Clear()
        Dim count As Integer = 0

        ' Entries are listed by index from 0 to PhoneBookEntries - 1. With no entries the loop
        ' does nothing and nothing is selected, so PhoneEntry keeps its earlier value.
        For count = 0 To AxDialer.PhoneBookEntries - 1
            cmbConnectionNames.Items.Add(AxDialer.PhoneBookEntry(count))
        Next
        If cmbConnectionNames.Items.Count > 0 Then cmbConnectionNames.SelectedIndex = 0
        firstStart = False
    End Sub

    Private Sub Connect()
        ' attempt to establish the connection
        Dim err As Short = AxDialer.Connect()

        ' Only a non-zero Short return counts as a failure, and the message box takes the running
        ' assembly's name as its title.
        If err <> 0 Then
            ' a non-zero return code from Connect() indicates an error
            MsgBox("Unable to connect to " + AxDialer.PhoneEntry, MsgBoxStyle.Exclamation, Assembly.GetExecutingAssembly.GetName.Name)
        End If
    End Sub

    Private Sub Disconnect()
        ' disconnect the RAS connection
        AxDialer.Disconnect()

    End Sub

    Private Sub Reconnect()

        ' Disconnect runs first so any existing link is dropped before dialing, which lets
        ' Reconnect also serve as a plain connect.
        Call Disconnect()
        Call Connect()

    End Sub
    Private Sub rasDialer_DisconnectEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AxDialer.DisconnectEvent

        ' With the timer stopped, no pings or failure counts run while offline; only ConnectEvent
        ' starts it again.
        AxDialer.Disconnect()
        rtbStatus.Text &= "Disconnected" & vbCrLf
        PingTimer.Stop()

        'FehlerZähler zurücksetzen
        ConCount = My.Settings.Fail_counter
        tspState.Value = ConCount

    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub rasDialer_Status(ByVal eventSender As System.Object, ByVal eventArgs As AxRasDialerCtrl._DRasDialerEvents_StatusEvent) Handles AxDialer.Status
        ' Only control states 0 and 5 add log lines; all other status changes are ignored.
        Select Case AxDialer.CtlState
            Case 0 : rtbStatus.Text &= "Connecting to " + AxDialer.PhoneEntry + "..." & vbCrLf
            Case 5 : rtbStatus.Text &= "Verifying username and password..." & vbCrLf
        End Select
    End Sub

    Private Sub rasDialer_TimeoutEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AxDialer.TimeoutEvent
        ' A dial timeout only hangs up and logs, leaving PingTimer and ConCount as they were.
        AxDialer.Disconnect()
        rtbStatus.Text &= "Unable to connect to " + AxDialer.PhoneEntry + vbCrLf

    End Sub

    Private Sub rasDialer_ConnectEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AxDialer.ConnectEvent
        rtbStatus.Text &= "Connected" & vbCrLf

        ' The first ping goes out at once instead of after a full PingTimer interval.
        PingTimer.Start()

        'Außerdem: Pingen
        SendPing()

    End Sub

    ''' <summary>
    ''' Saves a phonebook entry under Name from the dialer control's current properties. The dial
    ''' string is the same for every entry, the domain is cleared, and the string arguments are only
    ''' read.
    ''' </summary>
    Public Sub CreateConnection(ByRef Name As String, ByRef APN As String, ByRef Username As String, ByRef Password As String)
        AxDialer.PhoneNumber = "*99***1#"
        AxDialer.UserName = Username
        AxDialer.Password = Password
        AxDialer.UserDomain = ""
        AxDialer.SaveEntry(Name)

    End Sub

    'Toolstrip Events:
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click
        Call Connect()
    End Sub

    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
        Call Disconnect()
    End Sub

    Private Sub ReconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReconnectToolStripMenuItem.Click
        Call Reconnect()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Disposing the form closes it without asking for confirmation.
        Me.Dispose()
    End Sub

    Private Sub CreateNewConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNewConnectionToolStripMenuItem.Click
        dlgNewConnection.ShowDialog()
    End Sub

    Private Sub ClearLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearLogToolStripMenuItem.Click
        rtbStatus.Clear()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        dlgRegister.ShowDialog()
    End Sub

    Private Sub tsbConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbConnect.Click
        Call Connect()
    End Sub

    Private Sub ToolStriptsbDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStriptsbDisconnect.Click
        Call Disconnect()
    End Sub

    Private Sub cmbConnectionNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConnectionNames.SelectedIndexChanged
        ' PhoneEntry follows the selection every time, including during RefreshConnections, so
        ' Connect dials whatever entry the combo box shows. Only a selection made outside a
        ' refresh asks the user, and Yes redials through Reconnect.
        AxDialer.PhoneEntry = cmbConnectionNames.Text

        If firstStart = False Then
            Dim answer = MsgBox("Do you want to connect to " & cmbConnectionNames.SelectedItem.ToString & " now?", vbYesNo, "UMTS Connector")
            If answer = vbYes Then
                Call Reconnect()
            End If
        End If

    End Sub

End Class
