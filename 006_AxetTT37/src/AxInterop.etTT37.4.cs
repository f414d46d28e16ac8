/*
 * Wraps a native COM playback control in a Windows Forms AxHost so managed code can host it, read
 * and set its properties, call its methods and subscribe to its events. AxHost drives the
 * lifecycle: AttachInterfaces stores the control's dispatch interface in ocx, CreateSink connects
 * an AxetPlayEventMulticaster to the control's event interface through a connection-point cookie,
 * and DetachSink disconnects that cookie. Apart from Enabled, every property accessor and public
 * method forwards straight to ocx and throws InvalidActiveXStateException while ocx is still null.
 * Events are stored in private delegate fields and fired through the internal RaiseOn methods,
 * which nothing in this class calls itself.
 */
using System;
using System.ComponentModel;
using System.Security.Permissions;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
namespace AxetTT37
{
	/// <summary>
	/// AxInterop.etTT37: Represents a wrapper class for the ActiveX control (OCX) <see cref="AxetTT37.AxetPlay"/>.
	/// </summary>
	[AxHost.Clsid("{1dec032f-0253-4880-be67-65bf74cdfd2c}")]
	[DesignTimeVisible(true)]
	[DefaultEvent("OnDone")]
	public class AxetPlay : AxHost
	{
		//Fully-qualified reference to the native ActiveX control instance being wrapped within the AxHost instance
		private etTT37.IetPlay ocx = null;
		//Reference to the instance of an AxHost subclass that provides an event sink to the native ActiveX control
		private AxetPlayEventMulticaster eventMulticaster = null;
		//Responsible for the managment of a IConnectionPoint connection between an AxHost instance and a native ActiveX control
		private AxHost.ConnectionPointCookie cookie = null;
	
	/// <summary>
	/// Passes AxHost the same CLSID that the Clsid attribute carries, and AxHost uses it to create
	/// the native control later. The constructor itself does nothing else, so ocx, eventMulticaster
	/// and cookie are all still null afterwards. Any member that checks ocx throws until
	/// AttachInterfaces has run and the cast there has succeeded.
	/// </summary>
	public AxetPlay()
		: base("1dec032f-0253-4880-be67-65bf74cdfd2c")
	{}

	//********************************************************************
	//=== Events proxy Event implementation
	//********************************************************************
	#region Event Handling

	private EventHandler onOnDone = null;
	/// <summary>
	/// Subscribers are kept in the private onOnDone field rather than a field-like event, and
	/// RaiseOnOnDone reads that field to invoke them. The event carries plain EventArgs, and the
	/// sender is whatever the caller of RaiseOnOnDone passes.
	/// </summary>
	public event EventHandler OnDone
	{
		// MethodImplOptions.Synchronized makes the accessor lock on this instance while it runs.
		// Delegate combination builds a new delegate and assigns it back, so without the lock two
		// threads subscribing at once could each read the old list and one handler would be lost.
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Adding the same handler twice stores it twice, so it runs twice per raise. Adding
			// null leaves the list unchanged.
			this.onOnDone += value;
		}
		// Remove takes the same instance lock as add, so a subscribe and an unsubscribe running at
		// the same time cannot overwrite each other's result.
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Removing a handler that was added twice drops only its last occurrence. Removing the
			// last remaining handler sets the field back to null, which the null check in
			// RaiseOnOnDone relies on.
			this.onOnDone -= value;
		}
	}

	/// <summary>
	/// Backing list for OnError. It starts as null, which means no subscribers, and RaiseOnOnError
	/// skips the call while it is null.
	/// </summary>
	private EventHandler onOnError = null;
	/// <summary>
	/// Same synchronized add/remove pattern as OnDone. The notification carries no detail in its
	/// EventArgs, so a handler that needs the error reads ErrorNumber, ErrorHex or ErrorText from
	/// this wrapper, and those reads throw if ocx is null.
	/// </summary>
	public event EventHandler OnError
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Runs under the instance lock because += replaces the whole delegate, not one entry
			// in it.
			this.onOnError += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Unsubscribing a handler that was never added is a no-op rather than an error.
			this.onOnError -= value;
		}
	}

	/// <summary>
	/// Backing list for OnLoaded, and null while nothing is subscribed.
	/// </summary>
	private EventHandler onOnLoaded = null;
	/// <summary>
	/// Plain EventHandler event, synchronized like the others.
	/// </summary>
	public event EventHandler OnLoaded
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Serialized with every other add or remove on this instance, because all of them lock
			// on this.
			this.onOnLoaded += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Removal uses the same lock as in OnDone.
			this.onOnLoaded -= value;
		}
	}

	/// <summary>
	/// Backing list for OnLoop, invoked by RaiseOnOnLoop.
	/// </summary>
	private EventHandler onOnLoop = null;
	/// <summary>
	/// Plain EventHandler event with synchronized accessors.
	/// </summary>
	public event EventHandler OnLoop
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Locked add, so concurrent subscribers are all kept.
			this.onOnLoop += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Locked remove.
			this.onOnLoop -= value;
		}
	}

	/// <summary>
	/// Backing list for OnTimer, invoked by RaiseOnOnTimer.
	/// </summary>
	private EventHandler onOnTimer = null;
	/// <summary>
	/// Plain EventHandler event. Whether it is raised at all depends on the native control together
	/// with TimerEnabled and TimerInterval, which are forwarded below.
	/// </summary>
	public event EventHandler OnTimer
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Locked add.
			this.onOnTimer += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Locked remove.
			this.onOnTimer -= value;
		}
	}

	/// <summary>
	/// Unlike the five events above, this field uses a dedicated delegate type. Its handlers
	/// receive an IetPlayEvents_OnWarningEvent argument instead of EventArgs.
	/// </summary>
	private IetPlayEvents_OnWarningEventHandler onOnWarning = null;
	/// <summary>
	/// Subscribers must match IetPlayEvents_OnWarningEventHandler, and RaiseOnOnWarning passes its
	/// typed argument through to them unchanged.
	/// </summary>
	public event IetPlayEvents_OnWarningEventHandler OnWarning
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Locked add, the same as for the EventHandler events.
			this.onOnWarning += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Locked remove.
			this.onOnWarning -= value;
		}
	}

	/// <summary>
	/// Backing list for OnLog, which uses its own delegate type carrying an
	/// IetPlayEvents_OnLogEvent argument.
	/// </summary>
	private IetPlayEvents_OnLogEventHandler onOnLog = null;
	/// <summary>
	/// Typed event fired by RaiseOnOnLog.
	/// </summary>
	public event IetPlayEvents_OnLogEventHandler OnLog
	{
		[MethodImpl(MethodImplOptions.Synchronized)]add
		{
			// Locked add.
			this.onOnLog += value;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]remove
		{
			// Locked remove.
			this.onOnLog -= value;
		}
	}
	#endregion

	#region PROPERTIES

		/// <summary>
		/// Browsable(false) hides this property from the designer's property grid.
		/// DesignerSerializationVisibility.Hidden stops the designer from writing it into generated
		/// setup code, so it is never assigned at load time before ocx exists. DispId gives the
		/// member's dispatch ID in the control's interface.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(27)]
		public virtual bool DeviceActive
		{
			get
			{
				// The exception kind (PropertyGet, PropertySet or MethodInvoke) tells the caller
				// which kind of access was attempted before the native control was attached.
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceActive", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DeviceActive;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceActive", AxHost.ActiveXInvokeKind.PropertySet);
				// The value goes straight to the native control. The wrapper keeps no copy, so
				// reading it back returns whatever the control now reports.
				ocx.DeviceActive = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(28)]
		public virtual string DeviceName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceName", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returns the control's string as is, with no conversion or null substitution in
				// the wrapper.
				return (string)ocx.DeviceName;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceName", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DeviceName = (string)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(29)]
		public virtual int DeviceCount
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceCount", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only, so assigning DeviceCount does not compile. This getter and the
				// DeviceList getter each make a separate call to the control.
				return (int)ocx.DeviceCount;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(30)]
		public virtual StdVCL.IStrings DeviceList
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceList", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returned as the StdVCL.IStrings COM interface, not as a managed collection, so
				// callers work with it through that interface's members.
				return (StdVCL.IStrings)ocx.DeviceList;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(31)]
		public virtual int DeviceID
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceID", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.DeviceID;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceID", AxHost.ActiveXInvokeKind.PropertySet);
				// The int is forwarded unchanged. The wrapper does no range check against
				// DeviceCount, so any rejection of an out-of-range value is up to the native
				// control.
				ocx.DeviceID = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(32)]
		public virtual bool PopupOnDone
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnDone", AxHost.ActiveXInvokeKind.PropertyGet);
				// The six PopupOn properties that follow each map one-to-one to a control flag
				// whose name matches one of the events above.
				return (bool)ocx.PopupOnDone;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnDone", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnDone = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(33)]
		public virtual bool PopupOnError
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnError", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.PopupOnError;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnError", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnError = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(34)]
		public virtual bool PopupOnLoaded
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnLoaded", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.PopupOnLoaded;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnLoaded", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnLoaded = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(35)]
		public virtual bool PopupOnLoop
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnLoop", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.PopupOnLoop;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnLoop", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnLoop = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(36)]
		public virtual bool PopupOnTimer
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnTimer", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.PopupOnTimer;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnTimer", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnTimer = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(37)]
		public virtual bool PopupOnWarning
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnWarning", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.PopupOnWarning;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupOnWarning", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PopupOnWarning = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(38)]
		public virtual int PositionByte
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionByte", AxHost.ActiveXInvokeKind.PropertyGet);
				// PositionByte, PositionPercent and PositionSecond are separate dispatch members
				// (IDs 38 to 40). Each is read and written independently, and the wrapper does no
				// conversion between them.
				return (int)ocx.PositionByte;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionByte", AxHost.ActiveXInvokeKind.PropertySet);
				// Forwarded as is, with no clamping. Negative or oversized values reach the native
				// control unchanged.
				ocx.PositionByte = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(39)]
		public virtual int PositionPercent
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionPercent", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.PositionPercent;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionPercent", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PositionPercent = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(40)]
		public virtual float PositionSecond
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionSecond", AxHost.ActiveXInvokeKind.PropertyGet);
				return (float)ocx.PositionSecond;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionSecond", AxHost.ActiveXInvokeKind.PropertySet);
				// Uses float, the same type as the position parameter of SourceBufferDeleteAfter
				// and SourceBufferDeleteBefore.
				ocx.PositionSecond = (float)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(41)]
		public virtual bool SourceBufferActive
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferActive", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.SourceBufferActive;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferActive", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferActive = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(42)]
		public virtual int SourceBufferHandle
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferHandle", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceBufferHandle;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferHandle", AxHost.ActiveXInvokeKind.PropertySet);
				// The handle travels as an int. SourceBufferLoadFromBuffer instead takes its
				// handle as a string, so a value from here must be converted before it can be
				// passed there.
				ocx.SourceBufferHandle = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(43)]
		public virtual StdVCL.IStrings SourceBufferList
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferList", AxHost.ActiveXInvokeKind.PropertyGet);
				return (StdVCL.IStrings)ocx.SourceBufferList;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(44)]
		public virtual int SourceFormatAvgBytesPerSec
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatAvgBytesPerSec", AxHost.ActiveXInvokeKind.PropertyGet);
				// The SourceFormat properties (IDs 44 to 53) are all read-only, so the format can
				// only be observed through this wrapper, not set.
				return (int)ocx.SourceFormatAvgBytesPerSec;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(45)]
		public virtual int SourceFormatBitsPerSample
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatBitsPerSample", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatBitsPerSample;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(46)]
		public virtual int SourceFormatBlockAlign
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatBlockAlign", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatBlockAlign;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(47)]
		public virtual int SourceFormatBytes
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatBytes", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatBytes;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(48)]
		public virtual int SourceFormatChannels
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatChannels", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatChannels;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(49)]
		public virtual etTT37.TxWAVFORMATS SourceFormatID
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatID", AxHost.ActiveXInvokeKind.PropertyGet);
				// The value is cast to the TxWAVFORMATS enumeration. A number outside the declared
				// members would still pass through the cast, because C# enum casts do not
				// validate.
				return (etTT37.TxWAVFORMATS)ocx.SourceFormatID;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(50)]
		public virtual string SourceFormatName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatName", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceFormatName;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(51)]
		public virtual int SourceFormatSamplesPerSec
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatSamplesPerSec", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatSamplesPerSec;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(52)]
		public virtual float SourceFormatSeconds
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatSeconds", AxHost.ActiveXInvokeKind.PropertyGet);
				return (float)ocx.SourceFormatSeconds;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(53)]
		public virtual int SourceFormatTag
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatTag", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceFormatTag;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(54)]
		public virtual bool SourceValid
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceValid", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only flag reported by the control.
				return (bool)ocx.SourceValid;
			}
		}

		/// <summary>
		/// DispId -514 is the standard OLE dispatch ID for Enabled. This property overrides
		/// Control.Enabled, so WinForms code that toggles Enabled also reaches the native control.
		/// </summary>
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(-514)]
		public override bool Enabled
		{
			get
			{
				// Both checks must hold before the control is asked. Before attachment, or while
				// AxHost's PropsValid reports false, the getter falls back to the WinForms value
				// instead of throwing.
				if((ocx != null) && this.PropsValid())
					return (bool)ocx.Enabled;
				else
					return base.Enabled;
			}
			set
			{
				// The WinForms state is set first, so the value is kept even while ocx is null.
				base.Enabled = value;
				// When no native control is attached, only the AxHost side changes, and no
				// exception is thrown, unlike every other setter here.
				if(ocx != null)
					ocx.Enabled = value;
			}
		}

		/// <summary>
		/// This property has no Browsable attribute, so it stays visible in the property grid.
		/// DesignerSerializationVisibility.Hidden still keeps its value out of designer-generated
		/// code.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(55)]
		public virtual bool EnabledControl
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("EnabledControl", AxHost.ActiveXInvokeKind.PropertyGet);
				// EnabledControl is a separate dispatch member (ID 55) from the Enabled override,
				// and it reads the control's own value directly.
				return (bool)ocx.EnabledControl;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("EnabledControl", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnabledControl = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(56)]
		public virtual int DeviceDelay
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceDelay", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.DeviceDelay;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceDelay", AxHost.ActiveXInvokeKind.PropertySet);
				// The DeviceDelay and DeviceTimeout integers are passed without validation. Zero
				// and negative values reach the control as given.
				ocx.DeviceDelay = (int)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(57)]
		public virtual bool DeviceLoop
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceLoop", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DeviceLoop;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceLoop", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DeviceLoop = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(58)]
		public virtual bool DevicePause
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DevicePause", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DevicePause;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DevicePause", AxHost.ActiveXInvokeKind.PropertySet);
				// DevicePause is read and written only through the control, and this wrapper keeps
				// no separate pause state.
				ocx.DevicePause = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(59)]
		public virtual int DeviceTimeout
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceTimeout", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.DeviceTimeout;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceTimeout", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DeviceTimeout = (int)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(60)]
		public virtual bool DeviceWait
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceWait", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DeviceWait;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceWait", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DeviceWait = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(61)]
		public virtual string SourceFileName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFileName", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceFileName;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFileName", AxHost.ActiveXInvokeKind.PropertySet);
				// The path string is forwarded as is. An empty string or null is passed on, and
				// any file error is handled by the control.
				ocx.SourceFileName = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(62)]
		public virtual int SourceMaxSize
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceMaxSize", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceMaxSize;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceMaxSize", AxHost.ActiveXInvokeKind.PropertySet);
				// No range check here, so a negative SourceMaxSize is forwarded unchanged.
				ocx.SourceMaxSize = (int)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(63)]
		public virtual bool TimerEnabled
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TimerEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TimerEnabled;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TimerEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TimerEnabled = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(64)]
		public virtual uint TimerInterval
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TimerInterval", AxHost.ActiveXInvokeKind.PropertyGet);
				// Exposed as uint, so callers cannot pass a negative interval. The full range 0 to
				// 4294967295 is forwarded unchanged.
				return (uint)ocx.TimerInterval;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TimerInterval", AxHost.ActiveXInvokeKind.PropertySet);
				// The wrapper does not start or stop anything when the interval changes.
				// TimerEnabled is a separate property.
				ocx.TimerInterval = (uint)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(65)]
		public virtual bool VolumeDefault
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeDefault", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.VolumeDefault;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeDefault", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.VolumeDefault = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(66)]
		public virtual bool VolumeEnabled
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.VolumeEnabled;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.VolumeEnabled = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(67)]
		public virtual bool VolumeReset
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeReset", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.VolumeReset;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeReset", AxHost.ActiveXInvokeKind.PropertySet);
				// Each volume setting is written as its own call, so changing several settings
				// means several separate calls to the control.
				ocx.VolumeReset = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(68)]
		public virtual int VolumePosition
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumePosition", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.VolumePosition;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumePosition", AxHost.ActiveXInvokeKind.PropertySet);
				// The int goes through unchanged, and the wrapper enforces no minimum or maximum.
				ocx.VolumePosition = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(71)]
		public virtual string ErrorHex
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ErrorHex", AxHost.ActiveXInvokeKind.PropertyGet);
				// ErrorHex, ErrorNumber and ErrorText are read-only views of the control's last
				// error state. FillErrorStrings is the method form that takes an error value.
				return (string)ocx.ErrorHex;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(72)]
		public virtual int ErrorNumber
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ErrorNumber", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.ErrorNumber;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(73)]
		public virtual string ErrorText
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ErrorText", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.ErrorText;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(74)]
		public virtual bool TeleScopeEvents
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeEvents", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TeleScopeEvents;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeEvents", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeEvents = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(75)]
		public virtual int TeleScopeHeight
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.TeleScopeHeight;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeHeight", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeHeight = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(76)]
		public virtual int TeleScopeLeft
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLeft", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.TeleScopeLeft;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLeft", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeLeft = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(77)]
		public virtual int TeleScopeTop
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeTop", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.TeleScopeTop;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeTop", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeTop = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(78)]
		public virtual int TeleScopeWidth
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.TeleScopeWidth;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeWidth", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeWidth = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(79)]
		public virtual etTT37.TxWindowState TeleScopeWindowState
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeWindowState", AxHost.ActiveXInvokeKind.PropertyGet);
				return (etTT37.TxWindowState)ocx.TeleScopeWindowState;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeWindowState", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeWindowState = (etTT37.TxWindowState)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(80)]
		public virtual int ID
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("ID", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only identifier reported by the control.
				return (int)ocx.ID;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(82)]
		public virtual string AboutCompany
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutCompany", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutCompany;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutCompany", AxHost.ActiveXInvokeKind.PropertySet);
				// The About properties are plain string or bool pass-throughs, and the wrapper
				// neither formats nor checks them.
				ocx.AboutCompany = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(83)]
		public virtual bool AboutLoadSerialNumber
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLoadSerialNumber", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.AboutLoadSerialNumber;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLoadSerialNumber", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutLoadSerialNumber = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(84)]
		public virtual string AboutLevel
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLevel", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutLevel;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLevel", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutLevel = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(85)]
		public virtual string AboutLines
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLines", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutLines;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLines", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutLines = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(86)]
		public virtual string AboutName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutName", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutName;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutName", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutName = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(87)]
		public virtual string AboutSerialNumber
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutSerialNumber", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutSerialNumber;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutSerialNumber", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutSerialNumber = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(88)]
		public virtual string AboutUser
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutUser", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutUser;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutUser", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutUser = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(89)]
		public virtual string AboutVersion
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutVersion", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.AboutVersion;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutVersion", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.AboutVersion = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(90)]
		public virtual bool TeleScopeLogActive
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogActive", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TeleScopeLogActive;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogActive", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeLogActive = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(91)]
		public virtual int TeleScopeLogCount
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogCount", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.TeleScopeLogCount;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogCount", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeLogCount = (int)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(92)]
		public virtual StdVCL.IStrings TeleScopeLogLines
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogLines", AxHost.ActiveXInvokeKind.PropertyGet);
				// Returns the log lines as the StdVCL.IStrings interface the control supplies.
				return (StdVCL.IStrings)ocx.TeleScopeLogLines;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogLines", AxHost.ActiveXInvokeKind.PropertySet);
				// Setting replaces the control's reference with the interface the caller passes.
				// Null is forwarded as is.
				ocx.TeleScopeLogLines = (StdVCL.IStrings)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(93)]
		public virtual bool TeleScopeLogTimeStamp
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogTimeStamp", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TeleScopeLogTimeStamp;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogTimeStamp", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeLogTimeStamp = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(94)]
		public virtual etTT37.TxDevEnv TeleScopeDevEnv
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeDevEnv", AxHost.ActiveXInvokeKind.PropertyGet);
				return (etTT37.TxDevEnv)ocx.TeleScopeDevEnv;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeDevEnv", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeDevEnv = (etTT37.TxDevEnv)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(95)]
		public virtual bool TeleScopeStayOnTop
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeStayOnTop", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TeleScopeStayOnTop;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeStayOnTop", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeStayOnTop = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(96)]
		public virtual bool TeleScopeVisible
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeVisible", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.TeleScopeVisible;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeVisible", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.TeleScopeVisible = (bool)value;
			}
		}

		/// <summary>
		/// Forwards to the native control's DoubleBuffered member (ID 97), not to the drawing
		/// setting inherited from Control.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(97)]
		[Browsable(false)]
		public virtual bool DoubleBuffered
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DoubleBuffered;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DoubleBuffered = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(98)]
		public virtual int VisibleDockClientCount
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("VisibleDockClientCount", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.VisibleDockClientCount;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(107)]
		public virtual bool CtlVisible
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertyGet);
				// Named CtlVisible because Visible on this class is the inherited Control.Visible.
				// This one reads and writes the native control's own Visible member (ID 107) and
				// leaves the WinForms visibility unchanged.
				return (bool)ocx.Visible;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Visible = (bool)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(108)]
		public virtual short CtlCursor
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CtlCursor", AxHost.ActiveXInvokeKind.PropertyGet);
				// Named CtlCursor to stay separate from Control.Cursor. The control exposes its
				// cursor as a short, not as a WinForms Cursor object.
				return (short)ocx.Cursor;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("CtlCursor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Cursor = (short)value;
			}
		}

		/// <summary>
		/// Dispatch IDs need not follow declaration order. SourceBufferCount uses ID 70 even though
		/// it comes after members numbered above 100.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(70)]
		public virtual int SourceBufferCount
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCount", AxHost.ActiveXInvokeKind.PropertyGet);
				return (int)ocx.SourceBufferCount;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(99)]
		public virtual string SourceBufferAuthor
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferAuthor", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferAuthor;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferAuthor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferAuthor = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(103)]
		public virtual string SourceBufferCategory
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCategory", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferCategory;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCategory", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferCategory = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(104)]
		public virtual string SourceBufferComments
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferComments", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferComments;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferComments", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferComments = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(109)]
		public virtual string SourceBufferCopyright
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCopyright", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferCopyright;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCopyright", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferCopyright = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(110)]
		public virtual DateTime SourceBufferCreationDate
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCreationDate", AxHost.ActiveXInvokeKind.PropertyGet);
				// The getter casts the value from the interface to DateTime.
				return (DateTime)ocx.SourceBufferCreationDate;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCreationDate", AxHost.ActiveXInvokeKind.PropertySet);
				// Unlike the other setters, no cast appears here. The DateTime is handed to the
				// interface property unchanged.
				ocx.SourceBufferCreationDate = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(111)]
		public virtual string SourceBufferKeywords
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferKeywords", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferKeywords;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferKeywords", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferKeywords = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(112)]
		public virtual string SourceBufferSubject
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferSubject", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferSubject;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferSubject", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferSubject = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(113)]
		public virtual string SourceBufferName
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferName", AxHost.ActiveXInvokeKind.PropertyGet);
				return (string)ocx.SourceBufferName;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferName", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SourceBufferName = (string)value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(114)]
		public virtual int SourceBufferMemoryPointer
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferMemoryPointer", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only. The pointer is exposed as a 32-bit int, and the wrapper does not turn
				// it into an IntPtr.
				return (int)ocx.SourceBufferMemoryPointer;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(115)]
		public virtual bool DeviceCODECsEnabled
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceCODECsEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return (bool)ocx.DeviceCODECsEnabled;
			}
			set
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceCODECsEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DeviceCODECsEnabled = (bool)value;
			}
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(117)]
		public virtual int SourceBufferBytes
		{
			get
			{
				if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferBytes", AxHost.ActiveXInvokeKind.PropertyGet);
				// Read-only byte count reported by the control.
				return (int)ocx.SourceBufferBytes;
			}
		}

	#endregion
	#region METHODS

		/// <summary>
		/// Every public method follows the same pattern: check ocx, forward the arguments
		/// unchanged, and return the control's result cast to the declared type.
		/// </summary>
		public virtual int DrawTextBiDiModeFlagsReadingOnly()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DrawTextBiDiModeFlagsReadingOnly", AxHost.ActiveXInvokeKind.MethodInvoke);
			// The result is stored in a local only so it can be returned, and the cast does not
			// change the value.
			int retVal = (int)ocx.DrawTextBiDiModeFlagsReadingOnly();
			return retVal;
		}

		public virtual void InitiateAction()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("InitiateAction", AxHost.ActiveXInvokeKind.MethodInvoke);

			// Returns nothing. Any exception from the native call propagates to the caller,
			// because this method has no catch.
			ocx.InitiateAction();
		}

		public virtual bool IsRightToLeft()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("IsRightToLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.IsRightToLeft();
			return retVal;
		}

		public virtual bool UseRightToLeftReading()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("UseRightToLeftReading", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.UseRightToLeftReading();
			return retVal;
		}

		public virtual bool UseRightToLeftScrollBar()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("UseRightToLeftScrollBar", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.UseRightToLeftScrollBar();
			return retVal;
		}

		/// <summary>
		/// The many LogProperties methods all take the same three strings (title, parentProp,
		/// indent), pass them through in that order, and return the control's bool.
		/// </summary>
		public virtual bool VolumeLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("VolumeLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.VolumeLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// The three arguments go to the control unchanged and in the same order.
		/// </summary>
		public virtual void InitCtrl( int iControlType, string sBitMap, string sControlName)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("InitCtrl", AxHost.ActiveXInvokeKind.MethodInvoke);

			ocx.InitCtrl( iControlType,  sBitMap,  sControlName);
		}

		public virtual void DesignerUpdate()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DesignerUpdate", AxHost.ActiveXInvokeKind.MethodInvoke);

			ocx.DesignerUpdate();
		}

		/// <summary>
		/// Takes the same three-string argument set as VolumeLogProperties.
		/// </summary>
		public virtual bool LogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("LogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.LogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// Both arguments are forwarded as given. The bool result comes from the control, not from
		/// any check in the wrapper.
		/// </summary>
		public virtual bool FillErrorStrings( bool bWarning, int lSetError)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("FillErrorStrings", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.FillErrorStrings( bWarning,  lSetError);
			return retVal;
		}

		/// <summary>
		/// Asks the control for the string it associates with iValue. A null result would be
		/// returned unchanged.
		/// </summary>
		public virtual string StringWAVEERR( int iValue)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("StringWAVEERR", AxHost.ActiveXInvokeKind.MethodInvoke);
			string retVal = (string)ocx.StringWAVEERR( iValue);
			return retVal;
		}

		public virtual bool AboutLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("AboutLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.AboutLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool DeviceLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("DeviceLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.DeviceLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool ErrorLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("ErrorLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.ErrorLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool PopupLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("PopupLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.PopupLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool PositionLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("PositionLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.PositionLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// The int size is forwarded without a check for zero or negative values. The return value
		/// is the control's own success flag.
		/// </summary>
		public virtual bool SourceBufferCreateBuffer( int size)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferCreateBuffer", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferCreateBuffer( size);
			return retVal;
		}

		/// <summary>
		/// SourceBufferDeleteAfter and SourceBufferDeleteBefore both take a float position, the
		/// same type as PositionSecond. The wrapper does no conversion and no range check.
		/// </summary>
		public virtual bool SourceBufferDeleteAfter( float position)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferDeleteAfter", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferDeleteAfter( position);
			return retVal;
		}

		public virtual bool SourceBufferDeleteBefore( float position)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferDeleteBefore", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferDeleteBefore( position);
			return retVal;
		}

		/// <summary>
		/// Takes no arguments and returns the control's success flag.
		/// </summary>
		public virtual bool SourceBufferFreeBuffer()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferFreeBuffer", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferFreeBuffer();
			return retVal;
		}

		/// <summary>
		/// The handle is passed as a string, unlike the int-typed SourceBufferHandle property.
		/// </summary>
		public virtual bool SourceBufferLoadFromBuffer( string sHandle)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferLoadFromBuffer", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferLoadFromBuffer( sHandle);
			return retVal;
		}

		/// <summary>
		/// The file name is forwarded without existence or format checks, and the returned bool is
		/// the control's verdict.
		/// </summary>
		public virtual bool SourceBufferLoadFromFile( string sFileName)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferLoadFromFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferLoadFromFile( sFileName);
			return retVal;
		}

		public virtual bool SourceBufferLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// Like loading, saving passes the name straight through. Overwrite behaviour belongs to
		/// the control.
		/// </summary>
		public virtual bool SourceBufferSaveToFile( string sFileName)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceBufferSaveToFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceBufferSaveToFile( sFileName);
			return retVal;
		}

		public virtual bool SourceFormatLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceFormatLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceFormatLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool SourceLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("SourceLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.SourceLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// The time flag and the text are passed in that order, and the wrapper adds no timestamp
		/// of its own.
		/// </summary>
		public virtual bool TeleScopeLogAdd( bool time, string newStr)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogAdd", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogAdd( time,  newStr);
			return retVal;
		}

		/// <summary>
		/// The log actions (TeleScopeLogClear, TeleScopeLogCopy and TeleScopeLogPrint) take no
		/// arguments. Each returns the control's bool result.
		/// </summary>
		public virtual bool TeleScopeLogClear()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogClear", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogClear();
			return retVal;
		}

		public virtual bool TeleScopeLogCopy()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogCopy", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogCopy();
			return retVal;
		}

		public virtual bool TeleScopeLogLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		public virtual bool TeleScopeLogPrint()
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogPrint", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogPrint();
			return retVal;
		}

		/// <summary>
		/// Passes the text through unchanged and returns the control's result.
		/// </summary>
		public virtual bool TeleScopeLogUpdate( string newStr)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogUpdate", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogUpdate( newStr);
			return retVal;
		}

		public virtual bool TeleScopeLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TeleScopeLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TeleScopeLogProperties( title,  parentProp,  indent);
			return retVal;
		}

		/// <summary>
		/// Last of the three-string LogProperties methods, with the same argument order as the
		/// rest.
		/// </summary>
		public virtual bool TimerLogProperties( string title, string parentProp, string indent)
		{
			if(ocx == null) throw new AxHost.InvalidActiveXStateException("TimerLogProperties", AxHost.ActiveXInvokeKind.MethodInvoke);
			bool retVal = (bool)ocx.TimerLogProperties( title,  parentProp,  indent);
			return retVal;
		}

	#endregion

		//Called when the ActiveX control is created
		protected override void CreateSink()
		{
			// The whole connection is wrapped in one catch-all. If any step fails, no exception
			// reaches AxHost, cookie may stay null, and none of the events above can fire.
			try
			{
				// The sink is created with a reference to this wrapper, which gives it access to
				// the internal RaiseOn methods.
				eventMulticaster = new AxetPlayEventMulticaster(this);
				// ConnectionPointCookie looks up the connection point for IetPlayEvents on ocx and
				// registers the sink there. This depends on AttachInterfaces having set ocx; with
				// ocx null the constructor throws, and the catch below hides it.
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(etTT37.IetPlayEvents));
			}
			catch(Exception)
			{}
		}

		//Called when the ActiveX control is distroyed
		protected override void DetachSink()
		{
			// Disconnect undoes the registration made in CreateSink. If CreateSink never set
			// cookie, the call throws NullReferenceException, which the catch swallows.
			try
			{
				// cookie and eventMulticaster are not cleared here, so they keep their old
				// references until a later CreateSink replaces them.
				cookie.Disconnect();
			}
			catch(Exception)
			{}
		}

		//Called when the ActiveX control is attached to the AxHost instance
		protected override void AttachInterfaces()
		{
			try
			{
				// GetOcx returns the native object held by AxHost, and the cast requires it to
				// implement IetPlay. A failed cast is swallowed, leaving ocx null, so every member
				// except Enabled then throws InvalidActiveXStateException.
				ocx = (etTT37.IetPlay)this.GetOcx();
			}
			catch(Exception)
			{}
		}
		#region Hookup Methods
		/// <summary>
		/// The RaiseOn methods are internal entry points for the event sink. Each one invokes its
		/// delegate field synchronously on the caller's thread, and returns without doing anything
		/// while no handler is subscribed.
		/// </summary>
		internal void RaiseOnOnDone(object sender, EventArgs e)
		{
			// The null check stops a NullReferenceException when nothing is subscribed. A handler
			// that throws stops the remaining handlers, and the exception propagates to whoever
			// called this method.
			if(onOnDone != null)
				onOnDone(sender, e);
		}
		/// <summary>
		/// Same pattern for OnError. The sender and the arguments reach handlers exactly as given.
		/// </summary>
		internal void RaiseOnOnError(object sender, EventArgs e)
		{
			if(onOnError != null)
				onOnError(sender, e);
		}
		/// <summary>
		/// Invokes OnLoaded subscribers in the order they were added.
		/// </summary>
		internal void RaiseOnOnLoaded(object sender, EventArgs e)
		{
			if(onOnLoaded != null)
				onOnLoaded(sender, e);
		}
		/// <summary>
		/// Invokes OnLoop subscribers in the order they were added.
		/// </summary>
		internal void RaiseOnOnLoop(object sender, EventArgs e)
		{
			if(onOnLoop != null)
				onOnLoop(sender, e);
		}
		/// <summary>
		/// Invokes OnTimer subscribers in the order they were added.
		/// </summary>
		internal void RaiseOnOnTimer(object sender, EventArgs e)
		{
			if(onOnTimer != null)
				onOnTimer(sender, e);
		}
		/// <summary>
		/// Takes the typed warning argument and passes it unchanged to the OnWarning subscribers.
		/// </summary>
		internal void RaiseOnOnWarning(object sender, IetPlayEvents_OnWarningEvent e)
		{
			if(onOnWarning != null)
				onOnWarning(sender, e);
		}
		/// <summary>
		/// Takes the typed log argument and passes it unchanged to the OnLog subscribers.
		/// </summary>
		internal void RaiseOnOnLog(object sender, IetPlayEvents_OnLogEvent e)
		{
			if(onOnLog != null)
				onOnLog(sender, e);
		}
		#endregion
	}
}
