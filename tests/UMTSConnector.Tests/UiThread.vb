<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's default form instances on one UI thread, as the program does (My.Forms holds
''' them per thread), and lets the tests act on them from outside. Everything the program writes (its
''' settings, the dialer's phonebook) goes to a folder beside the tests that each run makes anew, and
''' the system's mail handler is a script that notes what it was handed.
''' </summary>
Friend Module UiThread
    Friend ReadOnly Root As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "home")
    Friend ReadOnly Opened As String = Path.Combine(Root, "opened.txt")
    Private ReadOnly Marshaller As Control

    Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Root, "data"))
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(Root)
        Dim handler As String = Path.Combine(Root, "xdg-open")
        File.WriteAllText(handler, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & Opened & "'" & vbLf)
        Process.Start("chmod", "+x " & handler).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Root & ":" & Environment.GetEnvironmentVariable("PATH"))
        NewPhoneBook()

        ' The thread touches nothing of this module, which is not ready before this ends.
        Dim ready As New ManualResetEvent(False)
        Dim control As Control = Nothing
        Dim ui As New Thread(Sub()
                                 control = New Control()
                                 control.CreateControl()
                                 ready.Set()
                                 ' A program that the tests start and end ends every message loop.
                                 Do
                                     Application.Run()
                                 Loop
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne()
        Marshaller = control
    End Sub

    ''' <summary>
    ''' The dialer keeps its phonebook in the application-data folder: a new one is empty.
    ''' </summary>
    Sub NewPhoneBook()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, Guid.NewGuid().ToString("N")))
    End Sub

    ''' <summary>
    ''' Runs f on the UI thread and waits for it, though not for ever: a box that f opens by mistake
    ''' fails the test.
    ''' </summary>
    Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim result As IAsyncResult = Marshaller.BeginInvoke(f)
        If Not result.AsyncWaitHandle.WaitOne(20000) Then Throw New TimeoutException()
        Return CType(Marshaller.EndInvoke(result), T)
    End Function

    Sub Run(ByVal a As Action)
        Run(Function()
                a()
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' Clicks as a user does: what the click opens may stay open, so the test goes on beside it.
    ''' </summary>
    Sub Click(ByVal a As Action)
        Marshaller.BeginInvoke(a)
        Run(Sub()
            End Sub)
    End Sub

    Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' A form that is open, on any thread, and not one of those that were open before.
    ''' </summary>
    Function OpenForm(Of T As Form)(Optional ByVal before As Form() = Nothing) As T
        Dim found As T = Nothing
        WaitFor(Function()
                    Try
                        found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (before Is Nothing OrElse Not before.Contains(f)))
                    Catch ex As InvalidOperationException
                        ' The list changed while it was read: read it again.
                    End Try
                    Return found IsNot Nothing
                End Function)
        Return found
    End Function

    ''' <summary>
    ''' The message box that is open, if one is. Mono's message box is a form of its own that keeps
    ''' its text in the field msgbox_text.
    ''' </summary>
    Private Function OpenMessageBox() As Form
        Return Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible))
    End Function

    Private Function TextOf(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' The text of the message box that is open, after a click on its button.
    ''' </summary>
    Function AnswerMessage(ByVal button As String) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = OpenMessageBox()
                    Return box IsNot Nothing
                End Function)
        Dim text As String = TextOf(box)
        Run(Sub() box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick())
        WaitFor(Function() box.IsDisposed OrElse Not box.Visible)
        Return text
    End Function

    ''' <summary>
    ''' The text of a message box that is open, or Nothing.
    ''' </summary>
    Function OpenMessage() As String
        Dim box As Form = OpenMessageBox()
        Return If(box Is Nothing, Nothing, TextOf(box))
    End Function

    ''' <summary>
    ''' Unregistered, the nag screen opens first: wait out its countdown and click OK, as a user does.
    ''' </summary>
    Sub PassNagScreen()
        Dim nag As dlgNagscreen = OpenForm(Of dlgNagscreen)()
        WaitFor(Function() nag.OK_Button.Enabled, 15)
        nag.Invoke(New MethodInvoker(AddressOf nag.OK_Button.PerformClick))
    End Sub

    ''' <summary>
    ''' The program's main window, disconnected, with an empty phonebook and log and the settings'
    ''' defaults.
    ''' </summary>
    Function MainWindow() As frmMain
        If Not Run(Function() My.Forms.frmMain.Visible) Then
            Click(Sub() My.Forms.frmMain.Show())
            PassNagScreen()
        End If
        Dim main As frmMain = Run(Function()
                                      My.Forms.frmMain.AxDialer.Disconnect()
                                      My.Settings.Reset()
                                      Return My.Forms.frmMain
                                  End Function)
        NewPhoneBook()
        Run(Sub()
                main.RefreshConnections()
                main.rtbStatus.Clear()
            End Sub)
        Return main
    End Function
End Module
