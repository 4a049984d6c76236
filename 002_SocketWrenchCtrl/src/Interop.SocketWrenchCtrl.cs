/*
 * Declares the managed side of a COM socket control, so .NET code can create it, set its
 * properties, call its methods and receive its callbacks. Socket is the type callers use: its
 * CoClass attribute makes `new Socket()` create a SocketClass. Socket joins _DSocketWrench, whose
 * members are dispatched by DispId, with _DSocketWrenchEvents_Event, whose add_ and remove_
 * methods take the delegates declared further down. The control raises events through the
 * _DSocketWrenchEvents sink by DispId, and each sink method has a delegate with the same
 * parameters. enumByteOrder types the ByteOrder property.
 */
namespace SocketWrenchCtrl
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Dispatch-only interface (InterfaceIsIDispatch): every call goes through IDispatch by the DispId
    /// on each member, so the DispIds must match the control's type library while member order here
    /// does not matter.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), Guid("33101C01-75C3-11CF-A8A0-444553540000"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DSocketWrench
    {
        /// <summary>
        /// DispIds are written in hex and do not follow declaration order. AtMark below is 0x1b,
        /// which is 27, one past Linger at 0x1a, though it is listed third. When checking a member
        /// against the type library, compare the numeric value, not its position here.
        /// </summary>
        [DispId(0x1)]
        short Action { get; set; }
        [DispId(0x2)]
        short AddressFamily { get; set; }
        [DispId(0x1b)]
        bool AtMark { get; set; }
        [DispId(0x3)]
        short Backlog { get; set; }
        [DispId(0x4)]
        bool Binary { get; set; }
        [DispId(0x5)]
        bool Blocking { get; set; }
        [DispId(0x6)]
        bool Broadcast { get; set; }
        /// <summary>
        /// Every property in this interface has both get and set, so the compiler accepts an
        /// assignment to any of them, including status-like ones such as Connected or IsClosed.
        /// Whether a given set is accepted is decided by the control when the call is dispatched.
        /// </summary>
        [DispId(0x1c)]
        bool Connected { get; set; }
        [DispId(0x1d)]
        string FirstHost { get; set; }
        [DispId(0x1e)]
        string NextHost { get; set; }
        [DispId(0x7)]
        string HostAddress { get; set; }
        [DispId(0x8)]
        string HostFile { get; set; }
        [DispId(0x9)]
        string HostName { get; set; }
        [DispId(0xa)]
        bool InLine { get; set; }
        [DispId(0x1f)]
        bool IsBlocked { get; set; }
        [DispId(0x20)]
        bool IsClosed { get; set; }
        [DispId(0x21)]
        bool IsReadable { get; set; }
        [DispId(0x22)]
        bool IsWritable { get; set; }
        [DispId(0xb)]
        bool KeepAlive { get; set; }
        [DispId(0x23)]
        bool Listening { get; set; }
        [DispId(0x24)]
        string LocalAddress { get; set; }
        [DispId(0x25)]
        string LocalName { get; set; }
        /// <summary>
        /// LocalPort is a signed 16-bit short, holding -32768 to 32767. A port above that has to be
        /// cast, and (short)50000 gives -15536; nothing in this declaration says how the control
        /// reads a negative value.
        /// </summary>
        [DispId(0xc)]
        short LocalPort { get; set; }
        [DispId(0xd)]
        string LocalService { get; set; }
        [DispId(0xe)]
        bool Peek { get; set; }
        [DispId(0x26)]
        string PeerAddress { get; set; }
        [DispId(0x27)]
        string PeerName { get; set; }
        [DispId(0x28)]
        string RecvData { get; set; }
        [DispId(0xf)]
        short RemotePort { get; set; }
        [DispId(0x10)]
        string RemoteService { get; set; }
        [DispId(0x11)]
        bool ReuseAddress { get; set; }
        [DispId(0x12)]
        bool Route { get; set; }
        [DispId(0x29)]
        string SendData { get; set; }
        [DispId(0x2a)]
        short State { get; set; }
        [DispId(0x2b)]
        short Shutdown { get; set; }
        /// <summary>
        /// Timeout, Interval, MaxDatagram, TraceFlags, RecvLong and SendLong are int, while the
        /// other numeric properties are short. Only these six can hold values above 32767.
        /// </summary>
        [DispId(0x13)]
        int Timeout { get; set; }
        [DispId(0x14)]
        bool Urgent { get; set; }
        [DispId(0x2c)]
        string Vendor { get; set; }
        [DispId(0x2d)]
        string Version { get; set; }
        [DispId(0x15)]
        int Interval { get; set; }
        [DispId(0x16)]
        short RecvLen { get; set; }
        [DispId(0x2e)]
        short RecvNext { get; set; }
        [DispId(0x17)]
        short SendLen { get; set; }
        [DispId(0x2f)]
        short BufferSize { get; set; }
        [DispId(0x30)]
        short Protocol { get; set; }
        [DispId(0x31)]
        short SocketType { get; set; }
        [DispId(0x32)]
        short Accept { get; set; }
        [DispId(0x33)]
        short Handle { get; set; }
        [DispId(0x18)]
        short LastError { get; set; }
        [DispId(0x34)]
        string Library { get; set; }
        [DispId(0x35)]
        string PortString { get; set; }
        [DispId(0x19)]
        bool AutoResolve { get; set; }
        [DispId(0x1a)]
        short Linger { get; set; }
        [DispId(0x36)]
        int MaxDatagram { get; set; }
        [DispId(0x37)]
        short MaxSockets { get; set; }
        [DispId(0x43)]
        bool Trace { get; set; }
        [DispId(0x44)]
        string TraceFile { get; set; }
        [DispId(0x45)]
        int TraceFlags { get; set; }
        [DispId(0x46)]
        short PeerPort { get; set; }
        [DispId(0x47)]
        short AdapterCount { get; set; }
        [DispId(0x48)]
        string BindAddress { get; set; }
        /// <summary>
        /// The enum's underlying type is int, so ByteOrder carries the values 0 or 1 defined in
        /// enumByteOrder.
        /// </summary>
        [DispId(0x49)]
        enumByteOrder ByteOrder { get; set; }
        [DispId(0x4a)]
        bool NoDelay { get; set; }
        [DispId(0x4b)]
        string PhysicalAddress { get; set; }
        [DispId(0x4c)]
        short RecvInt { get; set; }
        [DispId(0x4d)]
        int RecvLong { get; set; }
        [DispId(0x4e)]
        bool ReservedPort { get; set; }
        [DispId(0x4f)]
        short SendInt { get; set; }
        [DispId(0x50)]
        int SendLong { get; set; }
        /// <summary>
        /// -552 is the standard OLE DispId reserved for a control's about box. It is negative,
        /// unlike the control-specific DispIds, which are all positive.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AboutBox();
        [DispId(0x38), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Read([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Buffer, [In] short Length);
        [DispId(0x39), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Write([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Buffer, [In] short Length);
        [DispId(0x3a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Open();
        [DispId(0x3b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Connect();
        [DispId(0x3c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Listen();
        [DispId(0x3d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Flush();
        [DispId(0x3e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Cancel();
        [DispId(0x3f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Abort();
        [DispId(0x40), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Disconnect();
        [DispId(0x41), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Cleanup();
        [DispId(0x42), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Startup();
        [DispId(0x51), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_AdapterAddress([In] short Index);
        [DispId(0x52), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_HostAlias([In] short Index);
        [DispId(0x53), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short ReadInt([In, Out] ref short Value);
        [DispId(0x54), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short ReadLong([In, Out] ref int Value);
        [DispId(0x55), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short WriteInt([In] short Value);
        [DispId(0x56), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short WriteLong([In] int Value);
        [DispId(0x57), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short ReadBytes([In, Out, MarshalAs(UnmanagedType.Struct)] ref object Value, [Optional, MarshalAs(UnmanagedType.Struct)] object Length);
        [DispId(0x58), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short WriteBytes([MarshalAs(UnmanagedType.Struct)] object Value, [Optional, MarshalAs(UnmanagedType.Struct)] object Length);
        [DispId(0x59), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Bind([In, MarshalAs(UnmanagedType.BStr)] string LocalAddress, [In] short LocalPort);
    }

    [Guid("33101C02-75C3-11CF-A8A0-444553540000"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _DSocketWrenchEvents
    {
        /// <summary>
        /// SocketId is passed by reference, so a handler can change it and the control can read the
        /// new value after the event returns. What the control does with that value is not defined
        /// here.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Accept([In, Out] ref short SocketId);
        /// <summary>
        /// Status and Cancel are both by reference, so a handler can set Cancel to send a value
        /// back to the control during the event.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Blocking([In, Out] ref short Status, [In, Out] ref short Cancel);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Cancel([In, Out] ref short Status, [In, Out] ref short Response);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Connect();
        /// <summary>
        /// All three arguments are by reference. The handler receives the code and its BSTR text,
        /// and can assign Response for the control to read when the event returns.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void LastError([In, Out] ref short ErrorCode, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrorString, [In, Out] ref short Response);
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Read([In, Out] ref short DataLength, [In, Out] ref short IsUrgent);
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Timeout([In, Out] ref short Status, [In, Out] ref short Response);
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Timer();
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Write();
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Disconnect();
    }

    /// <summary>
    /// The coclass interface: what `new Socket()` creates is a SocketClass.
    /// </summary>
    [Guid("33101C01-75C3-11CF-A8A0-444553540000"), ComImport, CoClass(typeof(SocketClass))]
    public interface Socket : _DSocketWrench, _DSocketWrenchEvents_Event
    {
    }

    /// <summary>
    /// The control's events as .NET subscriptions, served by _DSocketWrenchEvents_EventProvider. They
    /// are add_X and remove_X methods, since SocketClass already has members named Connect, Read,
    /// Accept and the like.
    /// </summary>
    [ComEventInterface(typeof(_DSocketWrenchEvents), typeof(_DSocketWrenchEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _DSocketWrenchEvents_Event
    {
        /// <summary>
        /// Each event has an add_ and a remove_ pair that take the same delegate type. To
        /// unsubscribe, pass remove_ a delegate equal to the one that was added, meaning the same
        /// target and method.
        /// </summary>
        void add_Accept(_DSocketWrenchEvents_AcceptEventHandler handler);
        void remove_Accept(_DSocketWrenchEvents_AcceptEventHandler handler);
        void add_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler);
        void remove_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler);
        void add_Cancel(_DSocketWrenchEvents_CancelEventHandler handler);
        void remove_Cancel(_DSocketWrenchEvents_CancelEventHandler handler);
        void add_Connect(_DSocketWrenchEvents_ConnectEventHandler handler);
        void remove_Connect(_DSocketWrenchEvents_ConnectEventHandler handler);
        void add_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler);
        void remove_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler);
        void add_Read(_DSocketWrenchEvents_ReadEventHandler handler);
        void remove_Read(_DSocketWrenchEvents_ReadEventHandler handler);
        void add_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler);
        void remove_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler);
        void add_Timer(_DSocketWrenchEvents_TimerEventHandler handler);
        void remove_Timer(_DSocketWrenchEvents_TimerEventHandler handler);
        void add_Write(_DSocketWrenchEvents_WriteEventHandler handler);
        void remove_Write(_DSocketWrenchEvents_WriteEventHandler handler);
        void add_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler);
        void remove_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler);
    }

    /// <summary>
    /// The delegates are marked ComVisible(false) and are used only on the managed side. Each one
    /// mirrors its sink method parameter for parameter, including ref and BSTR marshaling, so a
    /// handler sees the same arguments the control passes.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_AcceptEventHandler([In, Out] ref short SocketId);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_BlockingEventHandler([In, Out] ref short Status, [In, Out] ref short Cancel);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_CancelEventHandler([In, Out] ref short Status, [In, Out] ref short Response);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_ConnectEventHandler();
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_DisconnectEventHandler();
    /// <summary>
    /// ErrorString keeps its BSTR marshaling as a ref parameter, so a handler that assigns a new
    /// string can have it passed back like the two short arguments.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_LastErrorEventHandler([In, Out] ref short ErrorCode, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrorString, [In, Out] ref short Response);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_ReadEventHandler([In, Out] ref short DataLength, [In, Out] ref short IsUrgent);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_TimeoutEventHandler([In, Out] ref short Status, [In, Out] ref short Response);
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_TimerEventHandler();
    [ComVisible(false)]
    public delegate void _DSocketWrenchEvents_WriteEventHandler();

    /// <summary>
    /// Only two values are defined, 0 and 1, and ByteOrder (DispId 0x49) is the only member in this
    /// document that uses the type. Any other int cast to this enum is still legal in C#.
    /// </summary>
    public enum enumByteOrder
    {
        swLocal = 0,
        swNetwork = 1
    }
}
