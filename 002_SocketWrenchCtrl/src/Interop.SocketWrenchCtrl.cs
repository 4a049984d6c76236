namespace SocketWrenchCtrl
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Dispatch-only interface (InterfaceType 2): every call goes through IDispatch by the DispId
    /// on each member, so the DispIds must match the control's type library while member order here
    /// does not matter.
    /// </summary>
    [TypeLibType(4112), Guid("33101C01-75C3-11CF-A8A0-444553540000"), ComImport, InterfaceType(2)]
    public interface _DSocketWrench
    {
        /// <summary>
        /// DispId -552 is the standard COM DISPID_ABOUTBOX, so the container can also invoke this
        /// without knowing the control's own numbering.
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
        /// <summary>
        /// SpecialName marks this as the getter of an indexed HostAlias property, which is how it
        /// is exposed to callers.
        /// </summary>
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
        short ReadBytes([MarshalAs(UnmanagedType.Struct)] object Value, [Optional, MarshalAs(UnmanagedType.Struct)] object Length);
        [DispId(0x58), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short WriteBytes([MarshalAs(UnmanagedType.Struct)] object Value, [Optional, MarshalAs(UnmanagedType.Struct)] object Length);
        [DispId(0x59), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short Bind([In, MarshalAs(UnmanagedType.BStr)] string LocalAddress, [In] short LocalPort);
    }

    /// <summary>
    /// Source interface for the control's events; a sink must answer these DispIds, which are
    /// separate from the method DispIds above.
    /// </summary>
    [Guid("33101C02-75C3-11CF-A8A0-444553540000"), InterfaceType(2), TypeLibType(0x1000), ComImport]
    public interface _DSocketWrenchEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Accept([In, Out] ref short SocketId);
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Blocking([In, Out] ref short Status, [In, Out] ref short Cancel);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Cancel([In, Out] ref short Status, [In, Out] ref short Response);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Connect();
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
    /// ComVisible(false) keeps these handler delegates out of any exported type library; their
    /// signatures mirror the event interface one for one.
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
    /// Values 0 and 1 are passed to the control as plain integers, so they must stay as they are.
    /// </summary>
    public enum enumByteOrder
    {
        swLocal = 0,
        swNetwork = 1
    }
}
