/*
 * Hosts an ActiveX socket control inside Windows Forms by deriving from AxHost and forwarding
 * every public property and method to the COM interface held in ocx. AxHost creates the control
 * from the class id passed to the base constructor; AttachInterfaces then casts the created object
 * to _DSocketWrench, and CreateSink uses that same ocx to connect an AxSocketEventMulticaster to
 * the control's _DSocketWrenchEvents connection point. Until ocx is set, or if that cast fails,
 * each public property and method throws InvalidActiveXStateException instead of calling through.
 * Events travel the other way: the internal RaiseOn methods invoke delegate fields that the public
 * event accessors combine and remove while holding a lock on the instance.
 */
namespace AxSocketWrenchCtrl
{
    #pragma warning disable 1591
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Reflection;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// AxHost subclass for the control whose class id appears in ClsidAttribute.
    /// DefaultEventAttribute makes AcceptEvent the event the Forms designer offers first for this
    /// control, and DesignTimeVisible(true) lets the designer show it.
    /// </summary>
    [DefaultEventAttribute("AcceptEvent")]
    [DesignTimeVisibleAttribute(true)]
    [AxHost.ClsidAttribute("{33101c03-75c3-11cf-a8a0-444553540000}")]
    public class AxSocket : AxHost
    {
        
        /// <summary>
        /// Typed reference to the live control. It is null until AttachInterfaces succeeds, and
        /// every public property and method tests it before use; CreateSink also hands it to
        /// ConnectionPointCookie as the event source.
        /// </summary>
        private SocketWrenchCtrl._DSocketWrench ocx;
        
        /// <summary>
        /// Sink object advised on the control's event connection point in CreateSink; holding it in
        /// this field keeps a managed reference to it for as long as this control lives.
        /// </summary>
        private AxSocketEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Result of advising the multicaster; DetachSink disconnects through it. It stays null if
        /// CreateSink never got as far as assigning it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Backing delegate for AcceptEvent. Null means no subscribers; the add and remove
        /// accessors replace it with a new combined delegate, and RaiseOnAcceptEvent invokes it.
        /// </summary>
        private _DSocketWrenchEvents_AcceptEventHandler AcceptEventEvent;

        /// <summary>
        /// Backing delegate for BlockingEvent, null while nobody is subscribed.
        /// </summary>
        private _DSocketWrenchEvents_BlockingEventHandler BlockingEventEvent;

        /// <summary>
        /// Backing delegate for CancelEvent, rebuilt on each add or remove.
        /// </summary>
        private _DSocketWrenchEvents_CancelEventHandler CancelEventEvent;

        /// <summary>
        /// Backing delegate for ConnectEvent; a plain EventHandler, so no event-specific data is
        /// carried.
        /// </summary>
        private System.EventHandler ConnectEventEvent;

        /// <summary>
        /// Backing delegate for LastErrorEvent, invoked by RaiseOnLastErrorEvent.
        /// </summary>
        private _DSocketWrenchEvents_LastErrorEventHandler LastErrorEventEvent;

        /// <summary>
        /// Backing delegate for ReadEvent, invoked by RaiseOnReadEvent.
        /// </summary>
        private _DSocketWrenchEvents_ReadEventHandler ReadEventEvent;

        /// <summary>
        /// Backing delegate for TimeoutEvent, invoked by RaiseOnTimeoutEvent.
        /// </summary>
        private _DSocketWrenchEvents_TimeoutEventHandler TimeoutEventEvent;

        /// <summary>
        /// Backing delegate for the event named Timer; the field carries the Event suffix but the
        /// public event does not.
        /// </summary>
        private System.EventHandler TimerEvent;

        /// <summary>
        /// Backing delegate for WriteEvent, a plain EventHandler.
        /// </summary>
        private System.EventHandler WriteEventEvent;

        /// <summary>
        /// Backing delegate for DisconnectEvent, a plain EventHandler.
        /// </summary>
        private System.EventHandler DisconnectEventEvent;

        /// <summary>
        /// Passes the control's class id, the same one given in ClsidAttribute, to AxHost, which
        /// creates the control from it later rather than here; ocx is therefore still null when the
        /// constructor returns.
        /// </summary>
        public AxSocket() : 
                base("33101c03-75c3-11cf-a8a0-444553540000")
        {
            // Registers AboutBox with AxHost so an about-box request from the host reaches the
            // control's own AboutBox, which throws if the control has not been created yet.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Forwards Action, a short, to the control under dispatch id 1. The Hidden serialization
        /// setting keeps the Forms designer from writing this value into InitializeComponent, so it
        /// must be assigned at run time once the control exists.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(1)]
        public virtual short Action
        {
            get
            {
                // ocx is null before AttachInterfaces has run, or after its cast failed; the
                // exception names the member and the access kind instead of letting a
                // NullReferenceException escape.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Action", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The value comes straight from the control; the wrapper caches nothing, so two
                // reads return whatever the control reports at each moment.
                return this.ocx.Action;
            }
            set
            {
                if ((this.ocx == null))
                {
                    // A set raises the same exception type but tagged PropertySet, so callers can
                    // tell a failed write from a failed read.
                    throw new AxHost.InvalidActiveXStateException("Action", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // No range check happens here; any value in short's range of -32768 to 32767
                // reaches the control, which alone decides whether to accept it.
                this.ocx.Action = value;
            }
        }
        
        /// <summary>
        /// Short forwarded under dispatch id 2. The wrapper does not map it to any .NET address
        /// family type, so callers work with the raw number the control uses.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(2)]
        public virtual short AddressFamily
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AddressFamily", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressFamily;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AddressFamily", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressFamily = value;
            }
        }
        
        /// <summary>
        /// Boolean forwarded under dispatch id 27; dispatch ids follow the control's type
        /// description rather than declaration order, which is why 27 sits between 2 and 3.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(27)]
        public virtual bool AtMark
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AtMark", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AtMark;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AtMark", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AtMark = value;
            }
        }
        
        /// <summary>
        /// Short forwarded under dispatch id 3. As with every short here, an int must be narrowed
        /// by the caller, so 40000 only fits as unchecked((short)40000), which is -25536.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(3)]
        public virtual short Backlog
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Backlog", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Backlog;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Backlog", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Backlog = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 4. Both accessors are virtual, like every public member here,
        /// so a subclass can intercept the value, but it must keep the null guard or call base.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(4)]
        public virtual bool Binary
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Binary", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Binary;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Binary", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Binary = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 5. The value is held by the control, not by this class, so it
        /// lasts only as long as the control instance behind ocx.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(5)]
        public virtual bool Blocking
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Blocking", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Blocking;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Blocking", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Blocking = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 6, forwarded without change; a set takes effect through one
        /// immediate call, with no deferred apply step in this wrapper.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(6)]
        public virtual bool Broadcast
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Broadcast", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Broadcast;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Broadcast", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Broadcast = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 28. Because the property has a setter, an assignment is
        /// forwarded like any other; any refusal surfaces as an exception from the COM call rather
        /// than from this class.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(28)]
        public virtual bool Connected
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Connected", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Connected;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Connected", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Connected = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 29. Each get is a fresh call into the control, so reading it
        /// twice means two calls, and whatever the control does when it is read happens each time.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(29)]
        public virtual string FirstHost
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstHost", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FirstHost;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstHost", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FirstHost = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 30; as with FirstHost, each read is a separate call and the
        /// wrapper keeps no position of its own between reads.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(30)]
        public virtual string NextHost
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NextHost", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NextHost;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NextHost", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NextHost = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 7, passed through as is; the wrapper neither parses nor
        /// validates the text, so a malformed address is only noticed by the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(7)]
        public virtual string HostAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HostAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HostAddress = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 8. The wrapper does no file access of its own; the string goes
        /// to the control unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(8)]
        public virtual string HostFile
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HostFile;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HostFile = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 9; as with HostAddress, no checking happens on this side of the
        /// COM boundary.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(9)]
        public virtual string HostName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HostName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HostName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HostName = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 10, forwarded both ways behind the shared null guard.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(10)]
        public virtual bool InLine
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("InLine", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InLine;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("InLine", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.InLine = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 31. It has a setter as well as a getter, and both simply call
        /// through, so what an assignment means is up to the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(31)]
        public virtual bool IsBlocked
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsBlocked", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsBlocked;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsBlocked", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsBlocked = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 32; the getter reflects the control's state at the moment of
        /// the call and nothing is kept here.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(32)]
        public virtual bool IsClosed
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsClosed", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsClosed;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsClosed", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsClosed = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 33, read live from the control on every access.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(33)]
        public virtual bool IsReadable
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsReadable", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsReadable;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsReadable", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsReadable = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 34, fetched the same way as IsReadable.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(34)]
        public virtual bool IsWritable
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsWritable", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsWritable;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IsWritable", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsWritable = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 11, forwarded unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(11)]
        public virtual bool KeepAlive
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("KeepAlive", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.KeepAlive;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("KeepAlive", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.KeepAlive = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 35, read and written through ocx like the rest.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(35)]
        public virtual bool Listening
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Listening", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Listening;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Listening", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Listening = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 36, returned exactly as the control gives it.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(36)]
        public virtual string LocalAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LocalAddress = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 37, forwarded without parsing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(37)]
        public virtual string LocalName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LocalName = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 12. A port above 32767 cannot be held in a short as a positive
        /// number: 50000 travels as -15536, because 50000 - 65536 = -15536, and reading it back
        /// yields that negative value.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(12)]
        public virtual short LocalPort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalPort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalPort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalPort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LocalPort = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 13, forwarded without parsing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(13)]
        public virtual string LocalService
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalService", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalService;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LocalService", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LocalService = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 14, passed straight through.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(14)]
        public virtual bool Peek
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Peek", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Peek;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Peek", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Peek = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 38, read from the control on each access.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(38)]
        public virtual string PeerAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PeerAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PeerAddress = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 39, forwarded unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(39)]
        public virtual string PeerName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PeerName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PeerName = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 40. A get is a call into the control, not a field read, so a
        /// loop or a debugger watch that evaluates it makes one call per evaluation.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(40)]
        public virtual string RecvData
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvData", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecvData;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvData", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecvData = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 15; the same signed range applies as for LocalPort, so 65535
        /// appears here as -1.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(15)]
        public virtual short RemotePort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemotePort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemotePort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemotePort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RemotePort = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 16, forwarded without parsing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(16)]
        public virtual string RemoteService
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteService", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemoteService;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteService", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RemoteService = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 17.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(17)]
        public virtual bool ReuseAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReuseAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReuseAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReuseAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReuseAddress = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 18.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(18)]
        public virtual bool Route
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Route", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Route;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Route", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Route = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 41. A set hands the string to the control in a single call; the
        /// wrapper does not buffer it.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(41)]
        public virtual string SendData
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendData", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SendData;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendData", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SendData = value;
            }
        }
        
        /// <summary>
        /// Exposed as CtlState but forwards to the control's State member under dispatch id 42; the
        /// exception names CtlState, the wrapper's name, not State.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(42)]
        public virtual short CtlState
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlState", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.State;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlState", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.State = value;
            }
        }
        
        /// <summary>
        /// Short property under dispatch id 43; assigning it is a property set on the control,
        /// forwarded unchanged, not a method call.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(43)]
        public virtual short Shutdown
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Shutdown", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Shutdown;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Shutdown", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Shutdown = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 19, so its range is -2147483648 to 2147483647; no unit conversion
        /// or clamping happens here.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(19)]
        public virtual int Timeout
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Timeout", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Timeout;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Timeout", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Timeout = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 20.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(20)]
        public virtual bool Urgent
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Urgent", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Urgent;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Urgent", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Urgent = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 44, with a setter that forwards like the others.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(44)]
        public virtual string Vendor
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Vendor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Vendor;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Vendor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Vendor = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 45; it is the control's own value read at run time, not the
        /// assembly version of this wrapper.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(45)]
        public virtual string Version
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Version;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Version = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 21. The Timer event declared below is a separate .NET event, and
        /// this class starts or stops nothing itself when Interval changes.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(21)]
        public virtual int Interval
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Interval", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Interval;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Interval", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Interval = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 22, so the largest positive length it can carry is 32767.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(22)]
        public virtual short RecvLen
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvLen", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecvLen;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvLen", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecvLen = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 46.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(46)]
        public virtual short RecvNext
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvNext", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecvNext;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvNext", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecvNext = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 23, limited like RecvLen to 32767 as a positive value.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(23)]
        public virtual short SendLen
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendLen", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SendLen;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendLen", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SendLen = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 47; a size of 32768 or more cannot be expressed as a positive
        /// short.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(47)]
        public virtual short BufferSize
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BufferSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BufferSize;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BufferSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BufferSize = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 48, passed as a raw number.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(48)]
        public virtual short Protocol
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Protocol", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Protocol;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Protocol", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Protocol = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 49; like Protocol it is a plain number here, not a .NET
        /// enumeration.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(49)]
        public virtual short SocketType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SocketType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SocketType;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SocketType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SocketType = value;
            }
        }
        
        /// <summary>
        /// Short property under dispatch id 50; it is a value, not a method, so using it means a
        /// get or set of the control's Accept member.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(50)]
        public virtual short Accept
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Accept", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Accept;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Accept", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Accept = value;
            }
        }
        
        /// <summary>
        /// Forwards to the control's Handle member under dispatch id 51. It is not Control.Handle,
        /// which AxHost inherits as the window handle of type IntPtr; this one is a short from the
        /// control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(51)]
        public virtual short CtlHandle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlHandle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Handle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlHandle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Handle = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 24. It is separate from LastErrorEvent; reading it is a property
        /// get and does not involve that event's handlers.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(24)]
        public virtual short LastError
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LastError", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LastError;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LastError", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LastError = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 52.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(52)]
        public virtual string Library
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Library", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Library;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Library", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Library = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 53, forwarded without parsing.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(53)]
        public virtual string PortString
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PortString", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PortString;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PortString", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PortString = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 25.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(25)]
        public virtual bool AutoResolve
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutoResolve", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoResolve;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutoResolve", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoResolve = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 26.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(26)]
        public virtual short Linger
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Linger", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Linger;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Linger", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Linger = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 54.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(54)]
        public virtual int MaxDatagram
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MaxDatagram", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxDatagram;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MaxDatagram", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MaxDatagram = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 55.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(55)]
        public virtual short MaxSockets
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MaxSockets", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxSockets;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MaxSockets", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MaxSockets = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 67; the ids jump from 55 to 67 here, and nothing in this class
        /// needs them to be consecutive.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(67)]
        public virtual bool Trace
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Trace", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Trace;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Trace", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Trace = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 68; the wrapper opens no file itself.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(68)]
        public virtual string TraceFile
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TraceFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TraceFile;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TraceFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TraceFile = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 69, so it can carry a full 32-bit value.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(69)]
        public virtual int TraceFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TraceFlags", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TraceFlags;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TraceFlags", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TraceFlags = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 70; like the other short ports in this class it is signed, so a
        /// value read as -1 has the bit pattern of 65535.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(70)]
        public virtual short PeerPort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerPort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PeerPort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PeerPort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PeerPort = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 71. get_AdapterAddress below takes a short index, and the
        /// wrapper does not compare that index against this count.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(71)]
        public virtual short AdapterCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AdapterCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AdapterCount;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AdapterCount", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AdapterCount = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 72.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(72)]
        public virtual string BindAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BindAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BindAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BindAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BindAddress = value;
            }
        }

        /// <summary>
        /// Typed as SocketWrenchCtrl.enumByteOrder under dispatch id 73. C# lets any integer be
        /// cast to an enum, and this setter forwards such a value without checking that it is a
        /// defined member.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(73)]
        public virtual SocketWrenchCtrl.enumByteOrder ByteOrder
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ByteOrder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ByteOrder;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ByteOrder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ByteOrder = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 74.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(74)]
        public virtual bool NoDelay
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NoDelay", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NoDelay;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NoDelay", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NoDelay = value;
            }
        }
        
        /// <summary>
        /// String under dispatch id 75, returned in whatever text form the control produces.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(75)]
        public virtual string PhysicalAddress
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PhysicalAddress", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PhysicalAddress;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PhysicalAddress", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PhysicalAddress = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 76; ReadInt below is a separate method that fills a ref short
        /// instead.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(76)]
        public virtual short RecvInt
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvInt", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecvInt;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvInt", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecvInt = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 77, the 32-bit counterpart of RecvInt; ReadLong below is the
        /// separate method form.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(77)]
        public virtual int RecvLong
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvLong", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecvLong;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecvLong", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecvLong = value;
            }
        }
        
        /// <summary>
        /// Boolean under dispatch id 78.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(78)]
        public virtual bool ReservedPort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReservedPort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReservedPort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReservedPort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReservedPort = value;
            }
        }
        
        /// <summary>
        /// Short under dispatch id 79; WriteInt below is the method form that takes the value as an
        /// argument.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(79)]
        public virtual short SendInt
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendInt", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SendInt;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendInt", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SendInt = value;
            }
        }
        
        /// <summary>
        /// Int under dispatch id 80, paired with the WriteLong method below.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispIdAttribute(80)]
        public virtual int SendLong
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendLong", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SendLong;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SendLong", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SendLong = value;
            }
        }
        
        /// <summary>
        /// Subscribers are kept in AcceptEventEvent; add and remove build a new delegate with
        /// Delegate.Combine and Delegate.Remove instead of editing one in place. If handler A is
        /// added twice and removed once, one A remains, because Remove drops only the last matching
        /// entry; removing the only handler leaves the field null.
        /// </summary>
        public event _DSocketWrenchEvents_AcceptEventHandler AcceptEvent {
            // Synchronized on an instance accessor locks this object, so two threads subscribing
            // at once cannot both read the old delegate and lose one handler.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.AcceptEventEvent = (_DSocketWrenchEvents_AcceptEventHandler)System.Delegate.Combine(this.AcceptEventEvent, value);
            }

            // Removing a handler that was never added leaves the list unchanged and throws
            // nothing.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.AcceptEventEvent = (_DSocketWrenchEvents_AcceptEventHandler)System.Delegate.Remove(this.AcceptEventEvent, value);
            }
        }

        /// <summary>
        /// Same add and remove pattern as AcceptEvent, over BlockingEventEvent;
        /// RaiseOnBlockingEvent passes its _DSocketWrenchEvents_BlockingEvent argument to each
        /// handler in the list.
        /// </summary>
        public event _DSocketWrenchEvents_BlockingEventHandler BlockingEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.BlockingEventEvent = (_DSocketWrenchEvents_BlockingEventHandler)System.Delegate.Combine(this.BlockingEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.BlockingEventEvent = (_DSocketWrenchEvents_BlockingEventHandler)System.Delegate.Remove(this.BlockingEventEvent, value);
            }
        }

        /// <summary>
        /// Same pattern over CancelEventEvent; it is independent of the Cancel method, which never
        /// touches this list.
        /// </summary>
        public event _DSocketWrenchEvents_CancelEventHandler CancelEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.CancelEventEvent = (_DSocketWrenchEvents_CancelEventHandler)System.Delegate.Combine(this.CancelEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.CancelEventEvent = (_DSocketWrenchEvents_CancelEventHandler)System.Delegate.Remove(this.CancelEventEvent, value);
            }
        }

        /// <summary>
        /// Uses the plain EventHandler type, so handlers receive only a sender and EventArgs with
        /// no extra data.
        /// </summary>
        public event System.EventHandler ConnectEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.ConnectEventEvent = (System.EventHandler)System.Delegate.Combine(this.ConnectEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.ConnectEventEvent = (System.EventHandler)System.Delegate.Remove(this.ConnectEventEvent, value);
            }
        }

        /// <summary>
        /// Same pattern over LastErrorEventEvent; handlers get a
        /// _DSocketWrenchEvents_LastErrorEvent argument from RaiseOnLastErrorEvent.
        /// </summary>
        public event _DSocketWrenchEvents_LastErrorEventHandler LastErrorEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.LastErrorEventEvent = (_DSocketWrenchEvents_LastErrorEventHandler)System.Delegate.Combine(this.LastErrorEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.LastErrorEventEvent = (_DSocketWrenchEvents_LastErrorEventHandler)System.Delegate.Remove(this.LastErrorEventEvent, value);
            }
        }

        /// <summary>
        /// Same pattern over ReadEventEvent, with a _DSocketWrenchEvents_ReadEvent argument.
        /// </summary>
        public event _DSocketWrenchEvents_ReadEventHandler ReadEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.ReadEventEvent = (_DSocketWrenchEvents_ReadEventHandler)System.Delegate.Combine(this.ReadEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.ReadEventEvent = (_DSocketWrenchEvents_ReadEventHandler)System.Delegate.Remove(this.ReadEventEvent, value);
            }
        }

        /// <summary>
        /// Same pattern over TimeoutEventEvent, with a _DSocketWrenchEvents_TimeoutEvent argument.
        /// </summary>
        public event _DSocketWrenchEvents_TimeoutEventHandler TimeoutEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.TimeoutEventEvent = (_DSocketWrenchEvents_TimeoutEventHandler)System.Delegate.Combine(this.TimeoutEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.TimeoutEventEvent = (_DSocketWrenchEvents_TimeoutEventHandler)System.Delegate.Remove(this.TimeoutEventEvent, value);
            }
        }

        /// <summary>
        /// Named Timer, not TimerEvent: the backing field TimerEvent holds its handlers and
        /// RaiseOnTimer invokes them.
        /// </summary>
        public event System.EventHandler Timer {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.TimerEvent = (System.EventHandler)System.Delegate.Combine(this.TimerEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.TimerEvent = (System.EventHandler)System.Delegate.Remove(this.TimerEvent, value);
            }
        }

        /// <summary>
        /// Plain EventHandler over WriteEventEvent, locked per instance like the others.
        /// </summary>
        public event System.EventHandler WriteEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.WriteEventEvent = (System.EventHandler)System.Delegate.Combine(this.WriteEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.WriteEventEvent = (System.EventHandler)System.Delegate.Remove(this.WriteEventEvent, value);
            }
        }

        /// <summary>
        /// Plain EventHandler over DisconnectEventEvent, locked per instance like the others.
        /// </summary>
        public event System.EventHandler DisconnectEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.DisconnectEventEvent = (System.EventHandler)System.Delegate.Combine(this.DisconnectEventEvent, value);
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.DisconnectEventEvent = (System.EventHandler)System.Delegate.Remove(this.DisconnectEventEvent, value);
            }
        }
        
        /// <summary>
        /// Calls the control's Read with buffer by reference, so the control can replace the
        /// caller's string; afterwards buffer holds whatever string the control assigned. The short
        /// result is returned unchanged, and the wrapper does not compare length with the buffer's
        /// size.
        /// </summary>
        public virtual short Read(ref string buffer, short length)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Read", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Read(ref buffer, length);
            return retVal;
        }
        
        /// <summary>
        /// buffer is passed by ref to match the control's signature, so the caller's variable may
        /// be reassigned by the control. length is a short, so at most 32767 can be requested in
        /// one call.
        /// </summary>
        public virtual short Write(ref string buffer, short length)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Write", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Write(ref buffer, length);
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control and returns its short result as is; no result value is turned
        /// into an exception here, so callers must inspect it.
        /// </summary>
        public virtual short Open()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Open", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Open();
            return retVal;
        }
        
        /// <summary>
        /// Returns the control's short result unchanged; any ConnectEvent notification reaches
        /// subscribers separately, through RaiseOnConnectEvent, not through this return value.
        /// </summary>
        public virtual short Connect()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Connect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Connect();
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's Listen and returns its short result without interpretation.
        /// </summary>
        public virtual short Listen()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Listen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Listen();
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's Flush and returns its short result as is.
        /// </summary>
        public virtual short Flush()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Flush", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Flush();
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's Cancel method; this is unrelated to the CancelEvent
        /// subscription list, which changes only through its add and remove accessors.
        /// </summary>
        public virtual short Cancel()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Cancel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Cancel();
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's Abort and returns its short result unchanged.
        /// </summary>
        public virtual short Abort()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Abort", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Abort();
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control's Disconnect and returns its short result; it does not touch the
        /// event cookie, which only DetachSink disconnects.
        /// </summary>
        public virtual short Disconnect()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Disconnect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Disconnect();
            return retVal;
        }
        
        /// <summary>
        /// Void, since the control returns nothing: the only failure signals are the null-guard
        /// exception or an exception from the COM call itself.
        /// </summary>
        public virtual void Cleanup()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Cleanup", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Cleanup();
        }
        
        /// <summary>
        /// Void like Cleanup; it needs ocx set, so calling it from the constructor would throw.
        /// </summary>
        public virtual void Startup()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Startup", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Startup();
        }
        
        /// <summary>
        /// C# cannot declare a named property that takes a parameter, so the control's indexed
        /// AdapterAddress is reached through this get_ method; index is a short and goes to the
        /// control unchecked.
        /// </summary>
        public virtual string get_AdapterAddress(short index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_AdapterAddress", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.get_AdapterAddress(index);
            return retVal;
        }
        
        /// <summary>
        /// Indexed access to the control's HostAlias through a get_ method, for the same reason as
        /// get_AdapterAddress; the index is not range-checked here.
        /// </summary>
        public virtual string get_HostAlias(short index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_HostAlias", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.get_HostAlias(index);
            return retVal;
        }
        
        /// <summary>
        /// value is a ref short that the control fills, and the method's own short result is
        /// separate, so one call yields two outputs.
        /// </summary>
        public virtual short ReadInt(ref short value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadInt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ReadInt(ref value);
            return retVal;
        }
        
        /// <summary>
        /// The int counterpart of ReadInt: the control writes a 32-bit value into value and returns
        /// its own short result.
        /// </summary>
        public virtual short ReadLong(ref int value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadLong", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ReadLong(ref value);
            return retVal;
        }
        
        /// <summary>
        /// Passes value by copy as a short, so only -32768 to 32767 can be sent; the short result
        /// comes back unchanged.
        /// </summary>
        public virtual short WriteInt(short value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteInt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.WriteInt(value);
            return retVal;
        }
        
        /// <summary>
        /// Like WriteInt but with a 32-bit int argument.
        /// </summary>
        public virtual short WriteLong(int value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteLong", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.WriteLong(value);
            return retVal;
        }
        
        /// <summary>
        /// Overload without a length. The call goes through reflection so that Missing.Value can
        /// fill the second slot, which tells COM interop the optional argument was omitted and lets
        /// the control apply its own default.
        /// </summary>
        public virtual short ReadBytes(ref object value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // args[0] starts as the caller's object and args[1] is Missing.Value; reflection reads
            // ref arguments from this array and writes results back into it.
            object[] args = new object[] {
                    value,
                    Missing.Value};
            Type t = typeof(SocketWrenchCtrl._DSocketWrench);
            // GetMethod with only a name finds the public ReadBytes on the interface type; Invoke
            // then dispatches it on the ocx instance.
            MethodInfo m = t.GetMethod("ReadBytes");
            // Invoke returns object, so the result is unboxed to short; an exception thrown by the
            // control arrives wrapped in TargetInvocationException, unlike the direct calls
            // elsewhere in this class.
            short retVal = (short) m.Invoke(ocx, args);
            // Reflection puts the ref result into args[0], not into value, so this assignment is
            // what hands the filled object back to the caller; without it the caller would still
            // see its original argument.
            value = args[0];

            return retVal;
        }

        /// <summary>
        /// Overload with a length: the interface call is made directly with both arguments, and
        /// length, typed object to match the control's optional parameter, is passed as given.
        /// </summary>
        public virtual short ReadBytes(ref object value, object length)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.ReadBytes(ref value, length);
            return retVal;
        }
        
        /// <summary>
        /// Like the one-argument ReadBytes, it uses reflection so that Missing.Value can fill the
        /// omitted length.
        /// </summary>
        public virtual short WriteBytes(object value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object[] args = new object[] {
                    value,
                    Missing.Value};
            Type t = typeof(SocketWrenchCtrl._DSocketWrench);
            MethodInfo m = t.GetMethod("WriteBytes");
            // value is not ref here, so nothing is read back from args after Invoke; only the
            // unboxed short result is returned.
            short retVal = (short) m.Invoke(ocx, args);

            return retVal;
        }

        /// <summary>
        /// Direct call with an explicit length, so no reflection and no Missing.Value are involved.
        /// </summary>
        public virtual short WriteBytes(object value, object length)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.WriteBytes(value, length);
            return retVal;
        }
        
        /// <summary>
        /// Passes localAddress and localPort straight to the control; with localPort a short, a
        /// port such as 50000 must be given as -15536.
        /// </summary>
        public virtual short Bind(string localAddress, short localPort)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Bind", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.Bind(localAddress, localPort);
            return retVal;
        }
        
        /// <summary>
        /// Registered in the constructor as the about-box delegate, so AxHost's about-box request
        /// ends up here; before the control exists it throws like any other public member.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Connects the control's _DSocketWrenchEvents outgoing interface to a new
        /// AxSocketEventMulticaster that is built with a reference to this instance. It relies on
        /// ocx having been set by AttachInterfaces, since ocx is the source handed to
        /// ConnectionPointCookie. Any exception is swallowed, leaving properties and methods usable
        /// but no events delivered through this sink.
        /// </summary>
        protected override void CreateSink()
        {
            // Create a new Event Multicaster object to hook to the ActiveX control
            try
            {
                // The multicaster is created first because the cookie needs the sink object to
                // advise on.
                eventMulticaster = new AxSocketEventMulticaster(this);
                // ConnectionPointCookie finds the connection point for the given interface type on
                // ocx and advises the multicaster on it; the cookie it returns is what DetachSink
                // later disconnects.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(SocketWrenchCtrl._DSocketWrenchEvents));
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// Undoes CreateSink by disconnecting the cookie, so the control stops calling into the
        /// multicaster.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // Any exception here, including one when no cookie was ever made, is caught below
                // so teardown carries on.
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// Fills ocx from GetOcx, which returns the COM object AxHost created from the class id. If
        /// the cast throws, the exception is swallowed and ocx stays null, so every public property
        /// and method will throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // The cast is an interface query on the COM object and fails if the object does
                // not implement _DSocketWrench.
                this.ocx = ((SocketWrenchCtrl._DSocketWrench)(this.GetOcx()));
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// Invokes the AcceptEvent handlers with the sender and argument object it is given. It is
        /// internal, so code outside this assembly cannot raise the event.
        /// </summary>
        internal void RaiseOnAcceptEvent(object sender, _DSocketWrenchEvents_AcceptEvent e)
        {
            // The null test is needed because invoking a null delegate throws
            // NullReferenceException, and Delegate.Remove sets the field back to null when the
            // last handler leaves.
            if ((this.AcceptEventEvent != null))
            {
                this.AcceptEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Handlers run in the order they were added, on the thread that calls this method; an
        /// exception in one handler stops the ones after it and propagates to the caller.
        /// </summary>
        internal void RaiseOnBlockingEvent(object sender, _DSocketWrenchEvents_BlockingEvent e)
        {
            if ((this.BlockingEventEvent != null))
            {
                this.BlockingEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same null-checked invocation for CancelEvent; the argument object is passed to each
        /// handler, so a change one handler makes to it is visible to later handlers.
        /// </summary>
        internal void RaiseOnCancelEvent(object sender, _DSocketWrenchEvents_CancelEvent e)
        {
            if ((this.CancelEventEvent != null))
            {
                this.CancelEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises ConnectEvent with a plain EventArgs; with no subscribers nothing happens.
        /// </summary>
        internal void RaiseOnConnectEvent(object sender, System.EventArgs e)
        {
            if ((this.ConnectEventEvent != null))
            {
                this.ConnectEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes LastErrorEvent handlers with the given _DSocketWrenchEvents_LastErrorEvent
        /// argument, in subscription order.
        /// </summary>
        internal void RaiseOnLastErrorEvent(object sender, _DSocketWrenchEvents_LastErrorEvent e)
        {
            if ((this.LastErrorEventEvent != null))
            {
                this.LastErrorEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes ReadEvent handlers; as with the others, a null field means no subscribers and
        /// the call returns at once.
        /// </summary>
        internal void RaiseOnReadEvent(object sender, _DSocketWrenchEvents_ReadEvent e)
        {
            if ((this.ReadEventEvent != null))
            {
                this.ReadEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes TimeoutEvent handlers with the given _DSocketWrenchEvents_TimeoutEvent argument,
        /// in subscription order.
        /// </summary>
        internal void RaiseOnTimeoutEvent(object sender, _DSocketWrenchEvents_TimeoutEvent e)
        {
            if ((this.TimeoutEventEvent != null))
            {
                this.TimeoutEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises the public Timer event through its TimerEvent field.
        /// </summary>
        internal void RaiseOnTimer(object sender, System.EventArgs e)
        {
            if ((this.TimerEvent != null))
            {
                this.TimerEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes WriteEvent handlers with a plain EventArgs, in subscription order.
        /// </summary>
        internal void RaiseOnWriteEvent(object sender, System.EventArgs e)
        {
            if ((this.WriteEventEvent != null))
            {
                this.WriteEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes DisconnectEvent handlers; an exception from a handler propagates to whoever
        /// called this method.
        /// </summary>
        internal void RaiseOnDisconnectEvent(object sender, System.EventArgs e)
        {
            if ((this.DisconnectEventEvent != null))
            {
                this.DisconnectEventEvent(sender, e);
            }
        }
    }
    #pragma warning restore 1591
}
