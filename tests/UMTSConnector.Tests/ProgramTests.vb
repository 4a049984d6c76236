''' <summary>
''' The whole program, started as the system starts it, on a thread of its own. Mono ends a second
''' program in one process no more, so one test runs it from start to exit.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' Calls the assembly's entry point with no arguments, as the system starts the program. The
    ''' thread starts only in the constructor.
    ''' </summary>
    Private ReadOnly Program As New Thread(Sub() GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
    ''' <summary>
    ''' Forms already open on the test's UI thread, so OpenForm finds only those the program opens.
    ''' </summary>
    Private ReadOnly Before As Form()

    Public Sub New()
        ' The program must start with an empty phonebook.
        NewPhoneBook()
        Before = Run(Function() Application.OpenForms.Cast(Of Form)().ToArray())
        ' WinForms needs a single-threaded apartment on the thread that runs its message loop.
        Program.SetApartmentState(ApartmentState.STA)
        Program.Start()
    End Sub

    <Fact>
    Public Sub StartShowsSplashNagAndMainWindowAndExitEndsTheProgramSavingTheSettings()
        Dim splash As SplashScreen1 = OpenForm(Of SplashScreen1)(Before)
        Assert.Equal("UMTS Connector", splash.ApplicationTitle.Text)
        Dim nag As dlgNagscreen = OpenForm(Of dlgNagscreen)(Before)
        Dim countdown As New List(Of String)
        ' Polls every 50 ms and keeps each distinct countdown text until the button is enabled.
        ' The assertion below demands every step from 9 down to 1, none missed and none out of
        ' order.
        Do Until nag.OK_Button.Enabled
            If nag.OK_Button.Text <> "OK" AndAlso Not countdown.Contains(nag.OK_Button.Text) Then countdown.Add(nag.OK_Button.Text)
            Thread.Sleep(50)
        Loop
        Assert.Equal(Enumerable.Range(1, 9).Reverse().Select(Function(n) "OK [" & n & "]"), countdown)
        Assert.Equal("OK", nag.OK_Button.Text)

        ' The click runs on the program's own thread, which owns the nag screen.
        nag.Invoke(New MethodInvoker(AddressOf nag.OK_Button.PerformClick))
        Dim main As frmMain = OpenForm(Of frmMain)(Before)
        Assert.Equal("UMTS Connector", main.Text)
        Assert.False(main.tslTraffic.Visible)
        ' The program has started when the splash screen has gone.
        WaitFor(Function() splash.IsDisposed)

        Try
            ' Exit must write this changed value to user.config under the test folder. The program
            ' thread must end within 20 seconds.
            My.Settings.Ping_IP = "localhost"
            main.Invoke(New MethodInvoker(AddressOf main.ExitToolStripMenuItem.PerformClick))
            Assert.True(Program.Join(20000))
            Assert.True(main.IsDisposed)
            Assert.Contains(Directory.GetFiles(Root, "user.config", SearchOption.AllDirectories), Function(file) IO.File.ReadAllText(file).Contains("<value>localhost</value>"))
        Finally
            ' Resets in all cases, so a failed assertion does not carry the changed address into
            ' later tests.
            My.Settings.Reset()
        End Try
    End Sub

    <Fact(Skip:="Mono 6.8 finds xdg-open but never runs it: Process.Start throws Win32Exception for every URL")>
    Public Sub RegisterHereHandsTheMailAddressToTheMailHandler()
        Dim nag As dlgNagscreen = OpenForm(Of dlgNagscreen)(Before)
        ' LinkClicked has no public trigger, so the protected OnLinkClicked is called for the
        ' first link on the nag's thread.
        nag.Invoke(New MethodInvoker(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(nag.LinkLabel1, {New LinkLabelLinkClickedEventArgs(nag.LinkLabel1.Links(0))})))
        ' The xdg-open script in the test folder appends its arguments to this file, so the file
        ' appearing shows the handler ran.
        WaitFor(Function() File.Exists(Opened))
        Assert.StartsWith("mailto:registration@vendor.example?subject=Registration of UMTS-Connector&body=Please%20fill%20out", File.ReadAllText(Opened))
        Assert.True(nag.IsDisposed)
    End Sub
End Class
