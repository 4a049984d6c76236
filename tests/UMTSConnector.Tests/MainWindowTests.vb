''' <summary>
''' The main window's jobs, on the program's own frmMain with the dialer stand-in.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so MainWindow runs before every test: the dialer
    ''' hangs up, the settings go back to their defaults, the phonebook is new and empty, and the
    ''' log is cleared.
    ''' </summary>
    Private ReadOnly Window As frmMain = MainWindow()

    ''' <summary>
    ''' Saves an entry as dlgNewConnection does.
    ''' </summary>
    Private Sub Save(ByVal name As String)
        ' Runs on the UI thread because the form's controls belong to it. RefreshConnections comes
        ' second so that the combo box lists the entry just written.
        Run(Sub()
                Window.CreateConnection(name, "internet", "user", "secret")
                Window.RefreshConnections()
            End Sub)
    End Sub

    Private Function Log() As String()
        ' Splits on both CR and LF and drops the empty pieces, so "a" CR LF "b" CR LF gives {"a",
        ' "b"} whatever line ending the box keeps. An empty log gives an empty array, which
        ' Assert.Empty accepts.
        Return Run(Function() Window.rtbStatus.Text).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Sub WaitForLog(ByVal line As String)
        ' Each poll reads the log again. Contains compares whole lines, so "Connected" does not
        ' match "Unable to connect to Office".
        WaitFor(Function() Log().Contains(line))
    End Sub

    Private Sub Connect()
        ' The dialer's Connect returns at once and dials later through BeginInvoke, so the click
        ' alone proves nothing; the wait for "Connected" covers the dial.
        Click(AddressOf Window.ConnectToolStripMenuItem.PerformClick)
        WaitForLog("Connected")
    End Sub

    <Fact>
    Public Sub TheListShowsThePhoneBookAndAsksBeforeDiallingAnother()
        Save("Home")
        Save("Office")
        ' Filling the list keeps the phonebook's order and shows the first entry without asking
        ' anything, as the check for no open message below confirms.
        Assert.Equal({"Home", "Office"}, Run(Function() Window.cmbConnectionNames.Items.Cast(Of String)().ToArray()))
        Assert.Equal("Home", Run(Function() Window.cmbConnectionNames.Text))
        Assert.Null(OpenMessage())

        ' Only a change of selection asks. Answering "No" must leave the log empty, meaning no
        ' dial was started.
        Click(Sub() Window.cmbConnectionNames.SelectedIndex = 1)
        Assert.Equal("Do you want to connect to Office now?", AnswerMessage("No"))
        ' A user's next choice comes later: Mono's combo box may still be settling the last one.
        Thread.Sleep(500)
        Assert.Empty(Log())
        Click(Sub() Window.cmbConnectionNames.SelectedIndex = 0)
        Assert.Equal("Do you want to connect to Home now?", AnswerMessage("Yes"))
        WaitForLog("Connected")
        ' "Yes" dials the newly selected entry, and its "Connecting to" line comes first in the
        ' log.
        Assert.Equal("Connecting to Home...", Log()(0))
    End Sub

    <Fact>
    Public Sub AnEmptyPhoneBookSelectsNothingAsksNothingAndCannotBeDialled()
        Save("Office")
        ' The new phonebook folder holds no file, so the dialer reads an empty list while the
        ' window still names Office.
        NewPhoneBook()
        Click(AddressOf Window.RefreshConnections)
        Assert.Equal(-1, Run(Function() Window.cmbConnectionNames.SelectedIndex))
        Assert.Null(OpenMessage())

        ' The dialer's Connect returns 1 because no entry is named Office, so the user gets a box
        ' and the log stays empty.
        Click(AddressOf Window.tsbConnect.PerformClick)
        Assert.Equal("Unable to connect to Office", AnswerMessage("OK"))
        Assert.Empty(Log())
    End Sub

    <Fact>
    Public Sub ANewConnectionIsSavedWithTheUmtsNumberAndListed()
        Click(AddressOf Window.CreateNewConnectionToolStripMenuItem.PerformClick)
        Dim dialog As dlgNewConnection = OpenForm(Of dlgNewConnection)()
        Run(Sub()
                dialog.txtName.Text = "Office"
                dialog.txtUsername.Text = "user"
                dialog.txtPassword.Text = "secret"
                dialog.OK_Button.PerformClick()
            End Sub)
        ' The dialog closes on the UI thread after OK, so the test waits for it before reading the
        ' dialer.
        WaitFor(Function() Not dialog.Visible)
        Run(Sub()
                ' The dialog was given no number, yet the dialer holds "*99***1#". A failed
                ' assertion inside Run is thrown again on the test thread by EndInvoke.
                Assert.Equal("*99***1#", Window.AxDialer.PhoneNumber)
                Assert.Equal("user", Window.AxDialer.UserName)
                Assert.Equal("secret", Window.AxDialer.Password)
                Assert.Equal("Office", Window.AxDialer.PhoneBookEntry(0))
                Assert.Equal("Office", Window.cmbConnectionNames.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectDialsTheEntryAndStartsTheLinkWatch()
        Save("Office")
        Connect()
        ' The log holds exactly these three lines in this order, one per step of the dial.
        Assert.Equal({"Connecting to Office...", "Verifying username and password...", "Connected"}, Log())
        Assert.True(Run(Function() Window.PingTimer.Enabled))
    End Sub

    <Fact>
    Public Sub DisconnectStopsThePingsAndResetsTheFailCounter()
        Save("Office")
        ' With this Repeat_Ping value, the wait below ends once the state bar has dropped under
        ' Fail_counter, so the hang-up is tested with the counter already counted down. The
        ' connect uses the toolbar button and does not wait for "Connected".
        Run(Sub() My.Settings.Repeat_Ping = 100)
        Click(AddressOf Window.tsbConnect.PerformClick)
        WaitFor(Function() Run(Function() Window.tspState.Value) < My.Settings.Fail_counter)

        Click(AddressOf Window.DisconnectToolStripMenuItem.PerformClick)
        Assert.Equal("Disconnected", Log().Last())
        Assert.False(Run(Function() Window.PingTimer.Enabled))
        ' Hanging up puts the counter back to its full value, so the next connection starts with
        ' every attempt left.
        Assert.Equal(My.Settings.Fail_counter, Run(Function() Window.tspState.Value))

        Connect()
        ' The second hang-up path, the toolbar's, must log the same line.
        Click(AddressOf Window.ToolStriptsbDisconnect.PerformClick)
        Assert.Equal("Disconnected", Log().Last())
    End Sub

    <Fact>
    Public Sub ReconnectHangsUpAndDialsAgain()
        Save("Office")
        Connect()
        ' Clearing first leaves only the reconnect's own lines: the hang-up comes before the new
        ' dial.
        Run(AddressOf Window.rtbStatus.Clear)
        Click(AddressOf Window.ReconnectToolStripMenuItem.PerformClick)
        WaitForLog("Connected")
        Assert.Equal({"Disconnected", "Connecting to Office...", "Verifying username and password...", "Connected"}, Log())
    End Sub

    <Fact>
    Public Sub AnAnsweredPingShowsItsTimeAndTheGoodTrayIcon()
        Save("Office")
        Connect()
        ' The ping label stays empty until the first ping has come back.
        WaitFor(Function() Run(Function() Window.tslPing.Text) <> "")
        Run(Sub()
                Assert.Matches("^Ping time: \d+ msec\.$", Window.tslPing.Text)
                Assert.True(Window.nfiGood.Visible)
                Assert.False(Window.nfiBad.Visible)
                ' An answered ping keeps the counter at Fail_counter.
                Assert.Equal(My.Settings.Fail_counter, Window.tspState.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub FailedPingsCountDownAndRedialAtZero()
        ' A ping that may take no time at all times out, even on this machine.
        Run(Sub() My.Settings.Repeat_Ping = 199)
        Save("Office")
        Connect()
        ' Each timed-out ping takes one off the bar. The test waits for it to reach 3 and checks
        ' the bad tray icon at that point.
        WaitFor(Function() Run(Function() Window.tspState.Value) = 3)
        Run(Sub()
                Assert.Equal("Ping status: TimedOut", Window.tslPing.Text)
                Assert.True(Window.nfiBad.Visible)
                Assert.False(Window.nfiGood.Visible)
            End Sub)

        ' When the counter runs out, the window writes a reconnect marker and dials again.
        WaitFor(Function() Log().Any(Function(line) line.EndsWith(" - Reconnect ")))
        Dim lines As String() = Log()
        Dim at As Integer = Array.FindIndex(lines, Function(line) line.EndsWith(" - Reconnect "))
        Assert.Matches("^-+$", lines(at - 1))
        ' The marker is a line of dashes, then a two-digit day and month, a four-digit year and
        ' the time, followed by " - Reconnect " with its trailing space, then the hang-up and the
        ' new dial.
        Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d - Reconnect $", lines(at))
        Assert.Equal("Disconnected", lines(at + 1))
        Assert.Equal("Connecting to Office...", lines(at + 2))
    End Sub

    <Fact>
    Public Sub AFailedSendAtZeroRedialsRatherThanCountingOn()
        ' A ping to no host at all throws when it is sent.
        Run(Sub() My.Settings.Ping_IP = "0.0.0.0")
        Save("Office")
        Connect()
        ' A send that throws counts the bar down too. Once it reaches 0, the next tick must redial
        ' instead of going below zero.
        WaitFor(Function() Run(Function() Window.tspState.Value) = 0)
        Run(AddressOf Window.rtbStatus.Clear)
        WaitForLog("Connected")
        ' Only the redial's four lines may follow the clear.
        Assert.Equal({"Disconnected", "Connecting to Office...", "Verifying username and password...", "Connected"}, Log())
    End Sub

    <Fact>
    Public Sub EachTickShowsTheTrafficButOnlyToRegisteredUsers()
        Save("Office")
        Connect()
        WaitFor(Function() Run(Function() Window.tslTraffic.Text) <> "")
        ' The amount shows four decimals with a dot or a comma, depending on the culture.
        Assert.Matches("^Traffic: \d+[.,]\d{4} MB$", Run(Function() Window.tslTraffic.Text))
        ' The settings were reset, so the user is unregistered and the label stays hidden even
        ' though its text is set.
        Assert.False(Run(Function() Window.tslTraffic.Visible))
    End Sub

    <Fact>
    Public Sub ADialThatTimesOutIsLoggedAndHungUp()
        Run(Sub()
                ' An empty number makes the dialer raise TimeoutEvent instead of connecting.
                Window.AxDialer.PhoneNumber = ""
                Window.AxDialer.SaveEntry("Nowhere")
                Window.RefreshConnections()
            End Sub)
        Click(AddressOf Window.ConnectToolStripMenuItem.PerformClick)
        WaitForLog("Unable to connect to Nowhere")
        ' A timeout still logs the dial's first two lines, then hangs up before reporting the
        ' failure.
        Assert.Equal({"Connecting to Nowhere...", "Verifying username and password...", "Disconnected", "Unable to connect to Nowhere"}, Log())
        ' The link watch never starts for a dial that failed.
        Assert.False(Run(Function() Window.PingTimer.Enabled))
    End Sub

    <Fact>
    Public Sub ClearLogEmptiesTheLog()
        Run(Sub() Window.rtbStatus.Text = "Connected" & vbCrLf)
        Click(AddressOf Window.ClearLogToolStripMenuItem.PerformClick)
        Assert.Empty(Log())
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductsNameAndVersion()
        Click(AddressOf Window.AboutToolStripMenuItem.PerformClick)
        Dim about As frmAbout = OpenForm(Of frmAbout)()
        Run(Sub()
                Assert.Equal("UMTS Connector", about.lblProductName.Text)
                ' The version comes from the program's assembly, not the test's, cut to three
                ' parts as frmAbout does.
                Assert.Equal("Version " & GetType(frmMain).Assembly.GetName().Version.ToString(3), about.lblVersion.Text)
                about.OK_Button.PerformClick()
            End Sub)
        WaitFor(Function() Not about.Visible)
    End Sub

    ''' <summary>
    ''' Under Xvfb no window manager minimises the window, so the test starts where minimising leaves
    ''' it: no taskbar button. Mono makes the window anew when ShowInTaskbar changes and raises Load
    ''' again, so the nag screen comes back each time.
    ''' </summary>
    <Fact>
    Public Sub DoubleClickingTheGoodTrayIconBringsTheWindowBack()
        Click(Sub() Window.ShowInTaskbar = False)
        PassNagScreen()
        ' NotifyIcon offers no public way to raise a double-click, so its protected
        ' OnMouseDoubleClick is called with two left clicks.
        Click(Sub() GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Window.nfiGood, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)}))
        PassNagScreen()
        ' All three conditions must hold together: shown in the taskbar, visible and not
        ' minimised.
        WaitFor(Function() Run(Function() Window.ShowInTaskbar AndAlso Window.Visible AndAlso Window.WindowState = FormWindowState.Normal))
    End Sub

    <Fact>
    Public Sub AWrongKeyIsRefusedAndNothingIsSaved()
        Click(AddressOf Window.RegisterToolStripMenuItem.PerformClick)
        Dim dialog As dlgRegister = OpenForm(Of dlgRegister)()
        Click(Sub()
                  dialog.TextBox1.Text = "WRONG-KEY"
                  dialog.OK_Button.PerformClick()
              End Sub)
        ' The refusal is a box of its own, and it must be answered before the dialog can close.
        Assert.Equal("The key you entered is NOT correct", AnswerMessage("OK"))
        WaitFor(Function() Not dialog.Visible)
        ' Settings were reset to defaults before the test, so an empty key shows that nothing was
        ' written.
        Assert.Equal("", My.Settings.RegKey)
    End Sub
End Class
