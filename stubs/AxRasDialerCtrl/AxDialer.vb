' Stand-in for the RAS dialer ActiveX control (AxRasDialerCtrl.AxDialer) and the UMTS modem behind it,
' which need Windows' remote access service and a device that this machine lacks. It keeps a phonebook
' in a plain text file in the user's application-data folder, "dials" an entry by raising the control's
' events on the UI thread, and counts this machine's network traffic while it is "connected".

''' <summary>
''' The arguments of the Status event. The handler reads the dialer's CtlState instead.
''' </summary>
Public Class _DRasDialerEvents_StatusEvent
End Class

Public Class AxDialer
    Inherits Control
    Implements ISupportInitialize

    Public Event ConnectEvent As EventHandler
    Public Event DisconnectEvent As EventHandler
    Public Event TimeoutEvent As EventHandler
    Public Event Status(ByVal sender As Object, ByVal e As _DRasDialerEvents_StatusEvent)

    ' The line: 0 idle, 1 dialling, 2 connected. mDial counts the dials, so that a dial which was hung
    ' up or dialled again before it ran is dropped.
    Private mLine As Integer
    Private mDial As Integer
    Private mBytesIn As Long
    Private mBytesOut As Long

    Public Property OcxState As AxHost.State
    Public Property AutoUpdate As Boolean
    Public Property PhoneEntry As String = ""
    Public Property PhoneNumber As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property UserDomain As String = ""
    Public ReadOnly Property CtlState As Integer

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    ''' <summary>
    ''' One entry a line: name, number, user name, password and domain, parted by tabs.
    ''' </summary>
    Private Shared ReadOnly Property PhoneBookFile As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AxRasDialerCtrl", "phonebook.txt")
        End Get
    End Property

    Private Shared Function ReadPhoneBook() As List(Of String())
        Dim entries As New List(Of String())
        If File.Exists(PhoneBookFile) Then
            For Each line As String In File.ReadAllLines(PhoneBookFile)
                entries.Add(line.Split(ControlChars.Tab))
            Next
        End If
        Return entries
    End Function

    Public ReadOnly Property PhoneBookEntries As Integer
        Get
            Return ReadPhoneBook().Count
        End Get
    End Property

    Public ReadOnly Property PhoneBookEntry(ByVal index As Integer) As String
        Get
            Return ReadPhoneBook()(index)(0)
        End Get
    End Property

    Public Sub SaveEntry(ByVal name As String)
        Dim entries As List(Of String()) = ReadPhoneBook()
        Dim entry As String() = {name, PhoneNumber, UserName, Password, UserDomain}
        Dim index As Integer = entries.FindIndex(Function(e) e(0) = name)
        If index < 0 Then
            entries.Add(entry)
        Else
            entries(index) = entry
        End If
        Directory.CreateDirectory(Path.GetDirectoryName(PhoneBookFile))
        File.WriteAllLines(PhoneBookFile, entries.ConvertAll(Function(e) String.Join(ControlChars.Tab, e)))
    End Sub

    ''' <summary>
    ''' Returns 1 when PhoneEntry names no entry of the phonebook. Otherwise it returns 0 and dials once
    ''' it has returned, as the control does.
    ''' </summary>
    Public Function Connect() As Short
        Dim entry As String() = ReadPhoneBook().Find(Function(e) e(0) = PhoneEntry)
        If entry Is Nothing Then Return 1
        mLine = 1
        mDial += 1
        Dim dial As Integer = mDial
        BeginInvoke(New MethodInvoker(Sub() Me.Dial(dial, entry(1))))
        Return 0
    End Function

    Private Sub Dial(ByVal dial As Integer, ByVal number As String)
        If dial <> mDial OrElse mLine <> 1 Then Return
        RaiseStatus(0)
        RaiseStatus(5)
        If number = "" Then
            ' Nothing answers an empty number.
            RaiseEvent TimeoutEvent(Me, EventArgs.Empty)
        Else
            mLine = 2
            mBytesIn = CountBytes(True)
            mBytesOut = CountBytes(False)
            RaiseEvent ConnectEvent(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub RaiseStatus(ByVal state As Integer)
        _CtlState = state
        RaiseEvent Status(Me, New _DRasDialerEvents_StatusEvent())
    End Sub

    ''' <summary>
    ''' Hangs up a line that is up or being dialled. An idle line raises nothing.
    ''' </summary>
    Public Sub Disconnect()
        If mLine = 0 Then Return
        mLine = 0
        RaiseEvent DisconnectEvent(Me, EventArgs.Empty)
    End Sub

    Public ReadOnly Property BytesIn As Long
        Get
            Return If(mLine = 2, CountBytes(True) - mBytesIn, 0)
        End Get
    End Property

    Public ReadOnly Property BytesOut As Long
        Get
            Return If(mLine = 2, CountBytes(False) - mBytesOut, 0)
        End Get
    End Property

    ''' <summary>
    ''' The bytes that this machine's network interfaces received, or sent, since they came up.
    ''' </summary>
    Private Shared Function CountBytes(ByVal received As Boolean) As Long
        Dim total As Long
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim statistics As IPv4InterfaceStatistics = nic.GetIPv4Statistics()
            total += If(received, statistics.BytesReceived, statistics.BytesSent)
        Next
        Return total
    End Function
End Class
