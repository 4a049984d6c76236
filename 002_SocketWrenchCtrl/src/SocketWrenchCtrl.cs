/*
 * Wraps a COM socket control for managed code and bridges its events to .NET delegates.
 * SocketClass is an imported COM class whose properties and methods have no managed bodies, and
 * the runtime forwards each call to the control under its dispatch id. Events flow the other way.
 * _DSocketWrenchEvents_EventProvider finds the control's connection point for the event interface.
 * For each handler added, it advises a new _DSocketWrenchEvents_SinkHelper, which the control then
 * calls. Each helper holds one delegate and the cookie needed to unadvise it, and the provider
 * keeps all helpers in one list guarded by a lock on itself. The connection point is looked up on
 * the first add and released when the last helper is removed or when Dispose runs.
 */
namespace SocketWrenchCtrl {
  using System;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;
  using System.Runtime.InteropServices.ComTypes;

  /// <summary>
  /// The Guid on a ComImport class is its class id, so creating an instance with new makes the
  /// runtime create the COM object registered under that id. ClassInterfaceType.None means no class
  /// interface is generated, so members are reached through the declared interfaces or through the
  /// class itself. ComSourceInterfaces names the interface on which the control fires its events.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  [ComSourceInterfaces("SocketWrenchCtrl._DSocketWrenchEvents\0\0")]
  [Guid("33101C03-75C3-11CF-A8A0-444553540000")]
  [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed)]
  [ComImport]
  public class SocketClass : _DSocketWrench, Socket, _DSocketWrenchEvents_Event {
    /// <summary>
    /// Every property here is extern with InternalCall accessors, so none has a managed body and
    /// the runtime forwards each get and set to the COM object. DispId gives the dispatch id used
    /// for the member. Ids are matched by number and not by position, so a changed member must keep
    /// the id the control uses rather than take the next free number.
    /// </summary>
    [DispId(1)]
    public virtual extern short Action {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(2)]
    public virtual extern short AddressFamily {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// AtMark uses id 27 while its neighbours use 2 and 3. Reordering these declarations changes
    /// nothing, but editing an id points the member at a different control member.
    /// </summary>
    [DispId(27)]
    public virtual extern bool AtMark {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(3)]
    public virtual extern short Backlog {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(4)]
    public virtual extern bool Binary {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(5)]
    public virtual extern bool Blocking {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(6)]
    public virtual extern bool Broadcast {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(28)]
    public virtual extern bool Connected {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// FirstHost and NextHost have ids 29 and 30, apart from HostAddress, HostFile and HostName at
    /// 7 to 9. The gaps in numbering carry no meaning in this code.
    /// </summary>
    [DispId(29)]
    public virtual extern string FirstHost {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(30)]
    public virtual extern string NextHost {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(7)]
    public virtual extern string HostAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(8)]
    public virtual extern string HostFile {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(9)]
    public virtual extern string HostName {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(10)]
    public virtual extern bool InLine {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(31)]
    public virtual extern bool IsBlocked {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(32)]
    public virtual extern bool IsClosed {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(33)]
    public virtual extern bool IsReadable {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(34)]
    public virtual extern bool IsWritable {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(11)]
    public virtual extern bool KeepAlive {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(35)]
    public virtual extern bool Listening {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(36)]
    public virtual extern string LocalAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(37)]
    public virtual extern string LocalName {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(12)]
    public virtual extern short LocalPort {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(13)]
    public virtual extern string LocalService {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(14)]
    public virtual extern bool Peek {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(38)]
    public virtual extern string PeerAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(39)]
    public virtual extern string PeerName {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// String properties such as RecvData and SendData use the default COM marshaling for string, a
    /// BSTR, in both directions.
    /// </summary>
    [DispId(40)]
    public virtual extern string RecvData {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(15)]
    public virtual extern short RemotePort {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(16)]
    public virtual extern string RemoteService {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(17)]
    public virtual extern bool ReuseAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(18)]
    public virtual extern bool Route {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(41)]
    public virtual extern string SendData {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(42)]
    public virtual extern short State {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(43)]
    public virtual extern short Shutdown {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Timeout and Interval are declared int, a 32-bit value, while most numeric properties here
    /// are short. A value assigned through them is not narrowed.
    /// </summary>
    [DispId(19)]
    public virtual extern int Timeout {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(20)]
    public virtual extern bool Urgent {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(44)]
    public virtual extern string Vendor {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(45)]
    public virtual extern string Version {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(21)]
    public virtual extern int Interval {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(22)]
    public virtual extern short RecvLen {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(46)]
    public virtual extern short RecvNext {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(23)]
    public virtual extern short SendLen {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(47)]
    public virtual extern short BufferSize {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(48)]
    public virtual extern short Protocol {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(49)]
    public virtual extern short SocketType {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(50)]
    public virtual extern short Accept {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(51)]
    public virtual extern short Handle {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(24)]
    public virtual extern short LastError {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(52)]
    public virtual extern string Library {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(53)]
    public virtual extern string PortString {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(25)]
    public virtual extern bool AutoResolve {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(26)]
    public virtual extern short Linger {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(54)]
    public virtual extern int MaxDatagram {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(55)]
    public virtual extern short MaxSockets {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(67)]
    public virtual extern bool Trace {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(68)]
    public virtual extern string TraceFile {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(69)]
    public virtual extern int TraceFlags {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(70)]
    public virtual extern short PeerPort {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(71)]
    public virtual extern short AdapterCount {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(72)]
    public virtual extern string BindAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// ByteOrder is typed with the enumByteOrder enum, which crosses to the control as its
    /// underlying integer value.
    /// </summary>
    [DispId(73)]
    public virtual extern enumByteOrder ByteOrder {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(74)]
    public virtual extern bool NoDelay {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(75)]
    public virtual extern string PhysicalAddress {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Int members use C# short and Long members use int, matching the 16-bit COM short and the
    /// 32-bit COM long. So RecvInt is a short and RecvLong an int, as are SendInt and SendLong
    /// below.
    /// </summary>
    [DispId(76)]
    public virtual extern short RecvInt {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(77)]
    public virtual extern int RecvLong {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(78)]
    public virtual extern bool ReservedPort {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(79)]
    public virtual extern short SendInt {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    [DispId(80)]
    public virtual extern int SendLong {
      [MethodImplAttribute(MethodImplOptions.InternalCall)] get;
      [MethodImplAttribute(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Buffer is passed by reference as a BSTR in both directions, so the control can hand back a
    /// different string in it. Length is a short, so at most 32767 can be asked for in one call.
    /// PreserveSig here and on the methods below keeps the declared signature, so the short result
    /// comes back to the caller as is rather than being turned into an exception.
    /// </summary>
    [DispId(56)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Read([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string Buffer, [In] short Length);

    /// <summary>
    /// Write also takes Buffer by reference with In and Out, so whatever the control leaves in the
    /// string comes back in the caller's variable after the call.
    /// </summary>
    [DispId(57)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Write([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string Buffer, [In] short Length);

    /// <summary>
    /// Open, Connect, Listen, Flush, Cancel, Abort and Disconnect take no arguments and each
    /// returns a short produced by the control. Its meaning is set by the control, not by this
    /// declaration.
    /// </summary>
    [DispId(58)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Open();

    [DispId(59)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Connect();

    [DispId(60)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Listen();

    [DispId(61)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Flush();

    [DispId(62)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Cancel();

    [DispId(63)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Abort();

    [DispId(64)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Disconnect();

    /// <summary>
    /// Cleanup and Startup, together with AboutBox, are the only methods here that return void.
    /// </summary>
    [DispId(65)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern void Cleanup();

    [DispId(66)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern void Startup();

    /// <summary>
    /// This is an indexed property of the control, which C# cannot declare, so it appears as a get_
    /// method, and SpecialName marks it as an accessor in metadata. Index selects the entry, and
    /// the result is marshaled back as a BSTR.
    /// </summary>
    [DispId(81)]
    [SpecialName]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string get_AdapterAddress([In] short Index);

    /// <summary>
    /// This uses the same indexed-getter form as get_AdapterAddress, under its own dispatch id.
    /// </summary>
    [DispId(82)]
    [SpecialName]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string get_HostAlias([In] short Index);

    /// <summary>
    /// Value is passed by reference, so the short the control reads is written into the caller's
    /// variable. The returned short is a separate result.
    /// </summary>
    [DispId(83)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short ReadInt([In] [Out] ref short Value);

    /// <summary>
    /// This is the 32-bit counterpart of ReadInt; it fills an int passed by reference.
    /// </summary>
    [DispId(84)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short ReadLong([In] [Out] ref int Value);

    /// <summary>
    /// WriteInt and WriteLong pass their value in only, so nothing comes back to the caller except
    /// the short result.
    /// </summary>
    [DispId(85)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short WriteInt([In] short Value);

    [DispId(86)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short WriteLong([In] int Value);

    /// <summary>
    /// Value and Length are marshaled as VARIANTs, and Value by reference, so the bytes read come
    /// back in it. An omitted Length is passed as a missing optional argument, so the control
    /// chooses the count.
    /// </summary>
    [DispId(87)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short ReadBytes([In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object Value, [MarshalAs(UnmanagedType.Struct)] [Optional] object Length);

    /// <summary>
    /// Unlike ReadBytes, Value here is passed in only, as a VARIANT, so the call does not replace
    /// the caller's object.
    /// </summary>
    [DispId(88)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short WriteBytes([MarshalAs(UnmanagedType.Struct)] object Value, [MarshalAs(UnmanagedType.Struct)] [Optional] object Length);

    /// <summary>
    /// Bind takes its address as a BSTR string and its port as a short, the same types the
    /// LocalAddress and LocalPort properties use.
    /// </summary>
    [DispId(89)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern short Bind([In] [MarshalAs(UnmanagedType.BStr)] string LocalAddress, [In] short LocalPort);

    /// <summary>
    /// -552 is the standard OLE dispatch id for a control's about box, which is why it sits apart
    /// from the control's own positive ids.
    /// </summary>
    [DispId(-552)]
    [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    public virtual extern void AboutBox();

    /// <summary>
    /// The event accessors are written as add_ and remove_ methods rather than as C# events. Names
    /// such as Accept, Connect, Read, Write, Cancel, Timeout, Blocking, LastError and Disconnect
    /// are already taken by properties or methods of this class. Like the members above, they have
    /// no managed body.
    /// </summary>
    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Accept(_DSocketWrenchEvents_AcceptEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Accept(_DSocketWrenchEvents_AcceptEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Cancel(_DSocketWrenchEvents_CancelEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Cancel(_DSocketWrenchEvents_CancelEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Connect(_DSocketWrenchEvents_ConnectEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Connect(_DSocketWrenchEvents_ConnectEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Read(_DSocketWrenchEvents_ReadEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Read(_DSocketWrenchEvents_ReadEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler);

    /// <summary>
    /// Timer is the only event here whose name is not also used by a property or method of this
    /// class.
    /// </summary>
    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Timer(_DSocketWrenchEvents_TimerEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Timer(_DSocketWrenchEvents_TimerEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Write(_DSocketWrenchEvents_WriteEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Write(_DSocketWrenchEvents_WriteEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void add_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler);

    [MethodImplAttribute(MethodImplOptions.InternalCall)]
    public virtual extern void remove_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler);
  }

  /// <summary>
  /// One sink object exists per added handler. The control calls it through the event interface,
  /// and it forwards the call to the delegate it holds. FHidden marks the type as hidden in the
  /// type library.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  public sealed class _DSocketWrenchEvents_SinkHelper : _DSocketWrenchEvents {
    /// <summary>
    /// A helper has a field for every event, but each add_ method of the provider sets exactly one
    /// of them. The rest stay null, and their events do nothing on that helper.
    /// </summary>
    public _DSocketWrenchEvents_AcceptEventHandler m_AcceptDelegate = null;
    public _DSocketWrenchEvents_BlockingEventHandler m_BlockingDelegate = null;
    public _DSocketWrenchEvents_CancelEventHandler m_CancelDelegate = null;
    public _DSocketWrenchEvents_ConnectEventHandler m_ConnectDelegate = null;
    public _DSocketWrenchEvents_LastErrorEventHandler m_LastErrorDelegate = null;
    public _DSocketWrenchEvents_ReadEventHandler m_ReadDelegate = null;
    public _DSocketWrenchEvents_TimeoutEventHandler m_TimeoutDelegate = null;
    public _DSocketWrenchEvents_TimerEventHandler m_TimerDelegate = null;
    public _DSocketWrenchEvents_WriteEventHandler m_WriteDelegate = null;
    public _DSocketWrenchEvents_DisconnectEventHandler m_DisconnectDelegate = null;
    /// <summary>
    /// This holds the cookie returned by IConnectionPoint.Advise for this helper. Remove and
    /// cleanup pass it back to Unadvise, so it must stay unchanged while the helper is in the list.
    /// </summary>
    public int m_dwCookie = 0;
    
    /// <summary>
    /// Every sink method checks its delegate for null first, so an event the helper was not made
    /// for returns at once. Each helper is advised on its own, so the control calls all of them for
    /// each event, and only helpers holding that event's delegate act.
    /// </summary>
    public void Accept(ref short SocketId) {
      if (m_AcceptDelegate != null) m_AcceptDelegate(ref SocketId);
    }
    
    /// <summary>
    /// Status and Cancel are passed by reference, so a value the handler stores in either reaches
    /// the caller of this method.
    /// </summary>
    public void Blocking(ref short Status, ref short Cancel) {
      if (m_BlockingDelegate != null) m_BlockingDelegate(ref Status, ref Cancel);
    }
    
    /// <summary>
    /// Response is passed by reference in the same way, so the handler can hand a value back to the
    /// caller.
    /// </summary>
    public void Cancel(ref short Status, ref short Response) {
      if (m_CancelDelegate != null) m_CancelDelegate(ref Status, ref Response);
    }
    
    /// <summary>
    /// Connect, Timer, Write and Disconnect carry no arguments, so their handlers receive no data
    /// with the event.
    /// </summary>
    public void Connect() {
      if (m_ConnectDelegate != null) m_ConnectDelegate();
    }
    
    /// <summary>
    /// ErrorCode, ErrorString and Response are all passed by reference, so changes the handler
    /// makes to any of them reach the caller.
    /// </summary>
    public void LastError(ref short ErrorCode, ref string ErrorString, ref short Response) {
      if (m_LastErrorDelegate != null) m_LastErrorDelegate(ref ErrorCode, ref ErrorString, ref Response);
    }
    
    /// <summary>
    /// Read hands its handler DataLength and IsUrgent as shorts by reference. IsUrgent is a short
    /// here, not a bool.
    /// </summary>
    public void Read(ref short DataLength, ref short IsUrgent) {
      if (m_ReadDelegate != null) m_ReadDelegate(ref DataLength, ref IsUrgent);
    }
    
    /// <summary>
    /// Timeout has the same Status and Response pair as Cancel, both passed by reference.
    /// </summary>
    public void Timeout(ref short Status, ref short Response) {
      if (m_TimeoutDelegate != null) m_TimeoutDelegate(ref Status, ref Response);
    }
    
    /// <summary>
    /// Timer forwards with no data, like Connect.
    /// </summary>
    public void Timer() {
      if (m_TimerDelegate != null) m_TimerDelegate();
    }
    
    public void Write() {
      if (m_WriteDelegate != null) m_WriteDelegate();
    }
    
    public void Disconnect() {
      if (m_DisconnectDelegate != null) m_DisconnectDelegate();
    }

    /// <summary>
    /// The constructor is internal, so only code in this assembly can create helpers, as the
    /// provider's add_ methods do.
    /// </summary>
    internal _DSocketWrenchEvents_SinkHelper() {
    }
  }

  sealed internal partial class _DSocketWrenchEvents_EventProvider : _DSocketWrenchEvents_Event, IDisposable {
    /// <summary>
    /// The constructor sets this once, and only Init uses it, to look up the connection point. It
    /// is never released here.
    /// </summary>
    IConnectionPointContainer m_ConnectionPointContainer = null;
    /// <summary>
    /// This holds the helpers advised so far, for all event kinds in one list. It is null until the
    /// first add and becomes null again after the last remove or after cleanup.
    /// </summary>
    private System.Collections.ArrayList m_aEventSinkHelpers = null;
    /// <summary>
    /// This is the control's connection point for the event interface. It is set with the list in
    /// Init and cleared with it in the last remove and in cleanup.
    /// </summary>
    IConnectionPoint m_ConnectionPoint = null;

    /// <summary>
    /// Finds the control's connection point for the event interface, by that interface's GUID.
    /// Init runs only while m_ConnectionPoint is null and always builds a new empty sink list.
    /// </summary>
    private void Init() {
      IConnectionPoint tempConnectionPoint = null;
      // The managed event interface's GUID is used as the interface id, so it must equal the id
      // under which the control exposes its event connection point.
      Guid IID_DSocketWrenchEvents = typeof(_DSocketWrenchEvents).GUID;

      // If the container has no such connection point, the call throws before either field is
      // assigned. The add that called Init then fails before advising anything.
      m_ConnectionPointContainer.FindConnectionPoint(ref IID_DSocketWrenchEvents, out tempConnectionPoint);
      m_ConnectionPoint = tempConnectionPoint;
      // Init runs only while the connection point is null, and the list is cleared at the same
      // points. Starting a new list here therefore drops no advised helper.
      m_aEventSinkHelpers = new System.Collections.ArrayList();
    }

    public void add_Accept(_DSocketWrenchEvents_AcceptEventHandler handler) {
      // Every add, remove and cleanup path locks this provider, so the list, the connection point
      // and their null state change together.
      lock (this) {
        // The first add after construction, or after the last handler was removed, looks up the
        // connection point again.
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        // Advise runs before the delegate is stored, so an event arriving in between finds a null
        // delegate and is ignored rather than failing. If Advise throws, the helper never enters
        // the list.
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_AcceptDelegate = handler;
        // Adding the same handler twice makes two helpers and two advises, so that handler then
        // runs twice per event.
        m_aEventSinkHelpers.Add(helper);
      }
    }

    public void remove_Accept(_DSocketWrenchEvents_AcceptEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          // helperCnt is the size of the whole list, all event kinds included, taken before any
          // removal.
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            // Delegate Equals compares target and method, so a new delegate built from the same
            // method on the same object still matches the one that was added. Helpers made for
            // other events have a null Accept delegate and are passed over.
            if (helper.m_AcceptDelegate != null && helper.m_AcceptDelegate.Equals(handler) == true) {
              // The helper leaves the list first, then its cookie is given to Unadvise on the
              // shared connection point.
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              // helperCnt was counted before RemoveAt, so a value of 1 or less means the list is
              // now empty. With one Accept handler and nothing else, helperCnt is 1 and the
              // connection point is released. With that handler plus one Read handler, helperCnt
              // is 2 and the point is kept for the Read helper.
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              // Only the first match is removed, which also keeps the loop from indexing past the
              // now shorter list. A handler that was never added matches nothing and changes
              // nothing.
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// add_Blocking follows add_Accept step by step but stores the handler in m_BlockingDelegate.
    /// </summary>
    public void add_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_BlockingDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This uses the same search and release as remove_Accept, matching on m_BlockingDelegate, and
    /// the count still covers helpers of every event.
    /// </summary>
    public void remove_Blocking(_DSocketWrenchEvents_BlockingEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_BlockingDelegate != null && helper.m_BlockingDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler kept in m_CancelDelegate.
    /// </summary>
    public void add_Cancel(_DSocketWrenchEvents_CancelEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_CancelDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_CancelDelegate, so a Cancel handler is found even when helpers for other
    /// events sit before it in the list.
    /// </summary>
    public void remove_Cancel(_DSocketWrenchEvents_CancelEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_CancelDelegate != null && helper.m_CancelDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_ConnectDelegate.
    /// </summary>
    public void add_Connect(_DSocketWrenchEvents_ConnectEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_ConnectDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_ConnectDelegate and releases the connection point only when this helper
    /// was the last one of any kind.
    /// </summary>
    public void remove_Connect(_DSocketWrenchEvents_ConnectEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_ConnectDelegate != null && helper.m_ConnectDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_LastErrorDelegate.
    /// </summary>
    public void add_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_LastErrorDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_LastErrorDelegate and follows the remove_Accept rules for the count and
    /// release.
    /// </summary>
    public void remove_LastError(_DSocketWrenchEvents_LastErrorEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_LastErrorDelegate != null && helper.m_LastErrorDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_ReadDelegate.
    /// </summary>
    public void add_Read(_DSocketWrenchEvents_ReadEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_ReadDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_ReadDelegate and removes only the first equal Read handler if it was added
    /// more than once.
    /// </summary>
    public void remove_Read(_DSocketWrenchEvents_ReadEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_ReadDelegate != null && helper.m_ReadDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_TimeoutDelegate.
    /// </summary>
    public void add_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_TimeoutDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_TimeoutDelegate and follows the remove_Accept rules for the count and
    /// release.
    /// </summary>
    public void remove_Timeout(_DSocketWrenchEvents_TimeoutEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_TimeoutDelegate != null && helper.m_TimeoutDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_TimerDelegate.
    /// </summary>
    public void add_Timer(_DSocketWrenchEvents_TimerEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_TimerDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_TimerDelegate, and releasing the last helper makes the next add of any
    /// event call Init again.
    /// </summary>
    public void remove_Timer(_DSocketWrenchEvents_TimerEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_TimerDelegate != null && helper.m_TimerDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_WriteDelegate.
    /// </summary>
    public void add_Write(_DSocketWrenchEvents_WriteEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_WriteDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_WriteDelegate and follows the remove_Accept rules for the count and
    /// release.
    /// </summary>
    public void remove_Write(_DSocketWrenchEvents_WriteEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_WriteDelegate != null && helper.m_WriteDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// This takes the same steps as add_Accept, with the handler in m_DisconnectDelegate.
    /// </summary>
    public void add_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler) {
      lock (this) {
        if (m_ConnectionPoint == null) Init();
        _DSocketWrenchEvents_SinkHelper helper = new _DSocketWrenchEvents_SinkHelper();
        int cookie = 0;
        m_ConnectionPoint.Advise(helper, out cookie);
        helper.m_dwCookie = cookie;
        helper.m_DisconnectDelegate = handler;
        m_aEventSinkHelpers.Add(helper);
      }
    }

    /// <summary>
    /// This matches on m_DisconnectDelegate. Like every remove here, it does nothing when no
    /// handler has been added.
    /// </summary>
    public void remove_Disconnect(_DSocketWrenchEvents_DisconnectEventHandler handler) {
      lock (this) {
        if (m_aEventSinkHelpers != null) {
          int helperCnt = m_aEventSinkHelpers.Count;
          for (int i = 0; i < helperCnt; ++i) {
            _DSocketWrenchEvents_SinkHelper helper = (_DSocketWrenchEvents_SinkHelper) m_aEventSinkHelpers[i];
            if (helper.m_DisconnectDelegate != null && helper.m_DisconnectDelegate.Equals(handler) == true) {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
              if (helperCnt <= 1) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
      }
    }

    /// <summary>
    /// The container is cast at once, so an object that is not an IConnectionPointContainer throws
    /// InvalidCastException here rather than at the first add. Nothing else happens until a handler
    /// is added.
    /// </summary>
    public _DSocketWrenchEvents_EventProvider(Object container) {
      m_ConnectionPointContainer = (IConnectionPointContainer) container;
    }

    /// <summary>
    /// Unadvises every sink still in the list and releases the connection point, as the last
    /// remove does. What COM throws at cleanup is swallowed.
    /// </summary>
#pragma warning disable 465 // Dispose calls it by this name
    void Finalize() {
#pragma warning restore 465
      // Cleanup takes the same lock as add and remove, so it cannot run in the middle of either.
      lock (this) {
        try {
          if (m_ConnectionPoint != null) {
            // The list is walked only when the connection point is set. Each remaining helper is
            // unadvised with its own cookie.
            foreach (_DSocketWrenchEvents_SinkHelper helper in m_aEventSinkHelpers) {
              m_ConnectionPoint.Unadvise(helper.m_dwCookie);
            }
            // An exception from any Unadvise skips the rest of the loop and this release.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
          }
        } catch (Exception) {
        }
        // The fields are cleared outside the try, so after cleanup the provider is empty even if
        // COM threw, and a later add starts again with Init.
        m_ConnectionPoint = null;
        m_aEventSinkHelpers = null;
      }
    }

    /// <summary>
    /// Runs the provider's own Finalize above, a plain method that the GC never calls, so cleanup
    /// happens on Dispose alone.
    /// </summary>
    public void Dispose() {
      // A second Dispose finds the connection point null and skips the COM calls, so calling it
      // twice does no further work.
      Finalize();
      System.GC.SuppressFinalize(this);
    }
  }
}
