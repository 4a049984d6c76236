/*
 * Bridges callbacks from the SocketWrench control's COM event interface to .NET events on an
 * AxSocket wrapper. Each event that passes values gets its own delegate type and an argument class
 * whose fields mirror the callback's parameters. AxSocketEventMulticaster is the sink: each method
 * wraps its incoming values in an argument object, calls the matching Raise method on its parent,
 * then writes the object's fields back through the ref parameters, so changes made to the argument
 * object during that call reach the control. Callbacks without parameters pass a plain EventArgs
 * and return nothing.
 */
using AxHost = System.Windows.Forms.AxHost;
using System;
using Microsoft.Win32;

namespace AxSocketWrenchCtrl
{
	
	
	/// <summary>
	/// _DSocketWrenchEvents_AcceptEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_AcceptEventHandler(object sender, _DSocketWrenchEvents_AcceptEvent e);
	/// <summary>
	/// _DSocketWrenchEvents_BlockingEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_BlockingEventHandler(object sender, _DSocketWrenchEvents_BlockingEvent e);
	/// <summary>
	/// _DSocketWrenchEvents_CancelEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_CancelEventHandler(object sender, _DSocketWrenchEvents_CancelEvent e);
	/// <summary>
	/// _DSocketWrenchEvents_LastErrorEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_LastErrorEventHandler(object sender, _DSocketWrenchEvents_LastErrorEvent e);
	/// <summary>
	/// _DSocketWrenchEvents_ReadEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_ReadEventHandler(object sender, _DSocketWrenchEvents_ReadEvent e);
	/// <summary>
	/// _DSocketWrenchEvents_TimeoutEventHandler delegate
	/// </summary>
	public delegate void _DSocketWrenchEvents_TimeoutEventHandler(object sender, _DSocketWrenchEvents_TimeoutEvent e);

	/// <summary>
	/// Fields are public and writable because the sink reads them back after raising; whatever
	/// socketId holds afterwards is what Accept returns to the control.
	/// </summary>
	public class _DSocketWrenchEvents_AcceptEvent
	{
		
		public short socketId;
		
		public _DSocketWrenchEvents_AcceptEvent(short socketId)
		{
			this.socketId = socketId;
		}
	}
	
	public class _DSocketWrenchEvents_BlockingEvent
	{
		
		public short status;
		
		public short cancel;
		
		public _DSocketWrenchEvents_BlockingEvent(short status, short cancel)
		{
			this.status = status;
			this.cancel = cancel;
		}
	}
	
	public class _DSocketWrenchEvents_CancelEvent
	{
		
		public short status;
		
		public short response;
		
		public _DSocketWrenchEvents_CancelEvent(short status, short response)
		{
			this.status = status;
			this.response = response;
		}
	}
	
	/// <summary>
	/// Unlike the other argument classes this one also carries a string, and errorString is copied
	/// back too, so a replaced message returns to the control along with errorCode and response.
	/// </summary>
	public class _DSocketWrenchEvents_LastErrorEvent
	{
		
		public short errorCode;
		
		public string errorString;
		
		public short response;
		
		public _DSocketWrenchEvents_LastErrorEvent(short errorCode, string errorString, short response)
		{
			this.errorCode = errorCode;
			this.errorString = errorString;
			this.response = response;
		}
	}
	
	public class _DSocketWrenchEvents_ReadEvent
	{
		
		public short dataLength;
		
		public short isUrgent;
		
		public _DSocketWrenchEvents_ReadEvent(short dataLength, short isUrgent)
		{
			this.dataLength = dataLength;
			this.isUrgent = isUrgent;
		}
	}
	
	public class _DSocketWrenchEvents_TimeoutEvent
	{
		
		public short status;
		
		public short response;
		
		public _DSocketWrenchEvents_TimeoutEvent(short status, short response)
		{
			this.status = status;
			this.response = response;
		}
	}
	
	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated, so COM reaches this object
	/// only through the interfaces it implements.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxSocketEventMulticaster : SocketWrenchCtrl._DSocketWrenchEvents
	{
		
		/// <summary>
		/// Receiver of every forwarded event; the constructor does not check it for null, so a null
		/// parent makes each callback throw NullReferenceException.
		/// </summary>
		private AxSocket parent;
		
		public AxSocketEventMulticaster(AxSocket parent)
		{
			this.parent = parent;
		}
        
        public virtual void Accept(ref short socketId)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_AcceptEvent e = new _DSocketWrenchEvents_AcceptEvent(socketId);
			parent.RaiseOnAcceptEvent(parent, e);
			socketId = e.socketId;
		}
		
		public virtual void Blocking(ref short status, ref short cancel)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_BlockingEvent e = new _DSocketWrenchEvents_BlockingEvent(status, cancel);
			// Worked case: called with status 2 and cancel 0, if the argument object's cancel is
			// set to 1 during the raise, the control gets back status 2 and cancel 1.
			parent.RaiseOnBlockingEvent(parent, e);
			status = e.status;
			cancel = e.cancel;
		}
		
		public virtual void Cancel(ref short status, ref short response)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_CancelEvent e = new _DSocketWrenchEvents_CancelEvent(status, response);
			parent.RaiseOnCancelEvent(parent, e);
			status = e.status;
			response = e.response;
		}
		
		/// <summary>
		/// Connect, Timer, Write and Disconnect carry no values, so they raise with a fresh
		/// EventArgs and write nothing back.
		/// </summary>
		public virtual void Connect()
		{
			// Create New Event Arguments
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnConnectEvent(parent, e);
		}
		
		public virtual void LastError(ref short errorCode, ref String errorString, ref short response)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_LastErrorEvent e = new _DSocketWrenchEvents_LastErrorEvent(errorCode, errorString, response);
			parent.RaiseOnLastErrorEvent(parent, e);
			errorCode = e.errorCode;
			errorString = e.errorString;
			response = e.response;
		}
		
		/// <summary>
		/// Same round trip as the others: the values dataLength and isUrgent hold in the argument
		/// object after the raise are what the control receives.
		/// </summary>
		public virtual void Read(ref short dataLength, ref short isUrgent)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_ReadEvent e = new _DSocketWrenchEvents_ReadEvent(dataLength, isUrgent);
			parent.RaiseOnReadEvent(parent, e);
			dataLength = e.dataLength;
			isUrgent = e.isUrgent;
		}
		
		public virtual void Timeout(ref short status, ref short response)
		{
			// Create New Event Arguments
			_DSocketWrenchEvents_TimeoutEvent e = new _DSocketWrenchEvents_TimeoutEvent(status, response);
			// Timeout shares the status and response shape of Cancel, and both copy the two values
			// back after raising.
			parent.RaiseOnTimeoutEvent(parent, e);
			status = e.status;
			response = e.response;
		}
		
		public virtual void Timer()
		{
			// Create New Event Arguments
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnTimer(parent, e);
		}
		
		public virtual void Write()
		{
			// Create New Event Arguments
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnWriteEvent(parent, e);
		}
		
		public virtual void Disconnect()
		{
			// Create New Event Arguments
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnDisconnectEvent(parent, e);
		}
	}
}
