/*
 * Exposes a set of boolean flags of the hosted ActiveX control as properties of a Windows Forms
 * AxHost wrapper, with DispIds 179 through 214 in sequence. Every property here has the same
 * shape: the getter reads and the setter writes the same-named member of the ocx field, which all
 * of them share. Before touching ocx, each accessor checks it for null and throws
 * AxHost.InvalidActiveXStateException, naming the property and whether a get or a set failed. The
 * wrapper keeps no copy of any value, so the ActiveX object holds the only state and must be
 * attached before any access.
 */
namespace AxetTT37
{
    /// <summary>AxHost class of etTT37 Support</summary>
    public partial class AxetLine : global::System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Hidden serialization stops the Windows Forms designer from writing this value into
        /// generated initialization code, and Browsable(false) keeps it out of the Properties
        /// window. So the flag can only be set from code at run time, once the control exists.
        /// DispId 179 records the dispatch id of the matching member of the control.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispIdAttribute(179)]
        public virtual bool PopupOnDevSpecific
        {
            // There is no backing field, so every read goes straight to the COM object. Two reads
            // can differ if the control changes the flag between them.
            get
            {
                // Checked first so that a missing control shows up as InvalidActiveXStateException
                // with the property name and the PropertyGet kind, rather than as a
                // NullReferenceException from the next line.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDevSpecific", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDevSpecific;
            }
            // The value is passed on as given, with no validation and no change notification
            // raised by this wrapper.
            set
            {
                // The PropertySet kind lets a caller who catches the exception tell a failed write
                // of PopupOnDevSpecific from a failed read.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDevSpecific", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDevSpecific = value;
            }
        }
        /// <summary>
        /// Follows the PopupOnDevSpecific pattern with DispId 180. The getter and setter differ
        /// only in the ActiveXInvokeKind they report when ocx is null.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(180)]
        public virtual bool PopupOnDevSpecificFeature
        {
            get
            {
                // The string passed here must match the property name, or the exception would
                // report the wrong member if the property were renamed alone.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDevSpecificFeature", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDevSpecificFeature;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDevSpecificFeature", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDevSpecificFeature = value;
            }
        }
        /// <summary>
        /// This property is virtual, so a derived class may override it. An override that skips the
        /// null check, or never calls the base accessor, would turn a missing control into a
        /// NullReferenceException.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(181)]
        public virtual bool PopupOnHold
        {
            get
            {
                // Reading throws whenever ocx is null, even though the result is a plain bool;
                // there is no fallback default such as false.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHold", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnHold;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHold", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                // A successful assignment here returns nothing, so a caller cannot tell whether
                // the control accepted the value without reading PopupOnHold back.
                ocx.PopupOnHold = value;
            }
        }
        /// <summary>
        /// DispId 182 continues the consecutive numbering. Keeping each id paired with its property
        /// name matters, because the id is how dispatch-based callers find this member.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(182)]
        public virtual bool PopupOnHoldPendingConference
        {
            get
            {
                // Same guard as the other getters. Code that may run before the control is created
                // should catch InvalidActiveXStateException around this read.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHoldPendingConference", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnHoldPendingConference;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHoldPendingConference", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnHoldPendingConference = value;
            }
        }
        /// <summary>
        /// Like its neighbours, this property is hidden from both the designer serializer and the
        /// property browser, so a value set in the designer at design time is not persisted.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(183)]
        public virtual bool PopupOnHoldPendingTransfer
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHoldPendingTransfer", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnHoldPendingTransfer;
            }
            set
            {
                // The exception is thrown before the value reaches the control, so a failed write
                // leaves no partial state behind in this wrapper.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnHoldPendingTransfer", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnHoldPendingTransfer = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnAddressForward on the control under DispId 184. Both accessors go through
        /// the single ocx reference and share its null check.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(184)]
        public virtual bool PopupOnAddressForward
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnAddressForward", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                // Returns exactly what the control reports; no conversion happens here beyond the
                // bool type of the declared member.
                return ocx.PopupOnAddressForward;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnAddressForward", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnAddressForward = value;
            }
        }
        /// <summary>
        /// DispId 185; same read-through and write-through shape, guarded against a null ocx in
        /// both directions.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(185)]
        public virtual bool PopupOnDigitsGathered
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitsGathered", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDigitsGathered;
            }
            set
            {
                // A write with the control absent fails with the PropertySet kind, which mirrors
                // the PropertyGet kind used by the getter just above.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitsGathered", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDigitsGathered = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnBusy under DispId 186. Nothing in the wrapper combines or orders these
        /// flags, so each one can be set independently of the others.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(186)]
        public virtual bool PopupOnBusy
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnBusy", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                // Each call crosses into the COM object. Code that reads this flag in a tight loop
                // pays that cost on every read, because the wrapper does not cache it.
                return ocx.PopupOnBusy;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnBusy", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnBusy = value;
            }
        }
        /// <summary>
        /// DispId 187 maps to PopupOnCallBegin. The accessor pair here is identical in structure to
        /// every other one in this class.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(187)]
        public virtual bool PopupOnCallBegin
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallBegin", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallBegin;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallBegin", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                // Assigning the same value twice simply forwards it twice; the wrapper does not
                // compare the new value with the current one.
                ocx.PopupOnCallBegin = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnCalledID under DispId 188. The exception text uses this exact name, so a
        /// stack trace points straight at this property.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(188)]
        public virtual bool PopupOnCalledID
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCalledID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCalledID;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCalledID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCalledID = value;
            }
        }
        /// <summary>
        /// DispId 189 for PopupOnCallEnd. Like the others, it is only usable at run time after the
        /// ActiveX object is attached to ocx.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(189)]
        public virtual bool PopupOnCallEnd
        {
            get
            {
                // The null test precedes the member access. Reversing the order would dereference
                // null before the intended exception could be raised.
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallEnd", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallEnd;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallEnd", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCallEnd = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnCallerID under DispId 190. The property is kept out of designer
        /// serialization, so form code must set it explicitly.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(190)]
        public virtual bool PopupOnCallerID
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallerID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallerID;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallerID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCallerID = value;
            }
        }
        /// <summary>
        /// DispId 191 for PopupOnCallInfo; read and write both pass straight through to the
        /// control.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(191)]
        public virtual bool PopupOnCallInfo
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallInfo", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallInfo;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallInfo", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                // The bool travels to the control unchanged; both true and false reach the same
                // assignment.
                ocx.PopupOnCallInfo = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnCallMediaModeChange under DispId 192, with the usual guard reporting the
        /// name and the direction of access.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(192)]
        public virtual bool PopupOnCallMediaModeChange
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallMediaModeChange", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallMediaModeChange;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallMediaModeChange", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCallMediaModeChange = value;
            }
        }
        /// <summary>
        /// DispId 193 for PopupOnCallOwnerChange. An override in a subclass must keep this member's
        /// contract of throwing when no control is attached.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(193)]
        public virtual bool PopupOnCallOwnerChange
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallOwnerChange", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallOwnerChange;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallOwnerChange", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCallOwnerChange = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnCallState under DispId 194. The getter and setter each perform their own
        /// null check, so neither relies on the other having run first.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(194)]
        public virtual bool PopupOnCallState
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnCallState;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnCallState", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnCallState = value;
            }
        }
        /// <summary>
        /// DispId 195 for PopupOnConnected; read-through and write-through with no local state.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(195)]
        public virtual bool PopupOnConnected
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnConnected", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnConnected;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnConnected", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnConnected = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnConnectedID under DispId 196. Its behaviour matches PopupOnConnected apart
        /// from the member it targets on the control.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(196)]
        public virtual bool PopupOnConnectedID
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnConnectedID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnConnectedID;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnConnectedID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnConnectedID = value;
            }
        }
        /// <summary>
        /// DispId 197 for PopupOnDialing, hidden from the property browser and the designer
        /// serializer like the rest of this set.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(197)]
        public virtual bool PopupOnDialing
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDialing", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDialing;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDialing", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDialing = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnProceeding under DispId 198. Reads and writes fail fast with
        /// InvalidActiveXStateException when ocx is null.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(198)]
        public virtual bool PopupOnProceeding
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnProceeding", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnProceeding;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnProceeding", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnProceeding = value;
            }
        }
        /// <summary>
        /// DispId 199 for PopupOnDialtone. Note the lowercase t in the member name, which must
        /// match the control's member exactly for the forwarding to bind.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(199)]
        public virtual bool PopupOnDialtone
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDialtone", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDialtone;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDialtone", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDialtone = value;
            }
        }
        /// <summary>
        /// DispId 200 for PopupOnDigitReceived, singular, distinct from PopupOnDigitsGathered and
        /// PopupOnDigitsSent, which use other ids and members.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(200)]
        public virtual bool PopupOnDigitReceived
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitReceived", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDigitReceived;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitReceived", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDigitReceived = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnDigitsSent under DispId 201 with the same guarded forwarding.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(201)]
        public virtual bool PopupOnDigitsSent
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitsSent", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDigitsSent;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDigitsSent", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDigitsSent = value;
            }
        }
        /// <summary>
        /// DispId 202 for PopupOnToneSent; each access goes to the control and is never buffered
        /// here.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(202)]
        public virtual bool PopupOnToneSent
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnToneSent", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnToneSent;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnToneSent", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnToneSent = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnDisconnected under DispId 203, hidden from design-time tooling.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(203)]
        public virtual bool PopupOnDisconnected
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDisconnected", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnDisconnected;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnDisconnected", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnDisconnected = value;
            }
        }
        /// <summary>
        /// DispId 204 for PopupOnError. Even this flag follows the general rule and throws, rather
        /// than returning a default, when the control is missing.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(204)]
        public virtual bool PopupOnError
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnError", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnError;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnError", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnError = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnIdle under DispId 205; same null guard in both accessors.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(205)]
        public virtual bool PopupOnIdle
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnIdle", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnIdle;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnIdle", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnIdle = value;
            }
        }
        /// <summary>
        /// DispId 206 for PopupOnMessageOff, paired by name with PopupOnMessageOn at 207. The two
        /// are independent members, and setting one does not touch the other here.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(206)]
        public virtual bool PopupOnMessageOff
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnMessageOff", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnMessageOff;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnMessageOff", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnMessageOff = value;
            }
        }
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(207)]
        public virtual bool PopupOnMessageOn
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnMessageOn", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnMessageOn;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnMessageOn", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnMessageOn = value;
            }
        }
        /// <summary>
        /// Forwards PopupOnOffering under DispId 208 with read-through and write-through access.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(208)]
        public virtual bool PopupOnOffering
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnOffering", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnOffering;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnOffering", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnOffering = value;
            }
        }
        /// <summary>
        /// DispId 209 for PopupOnRedirectingID, a separate member from PopupOnRedirectionID at 210
        /// despite the similar name.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(209)]
        public virtual bool PopupOnRedirectingID
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRedirectingID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnRedirectingID;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRedirectingID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnRedirectingID = value;
            }
        }
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(210)]
        public virtual bool PopupOnRedirectionID
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRedirectionID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnRedirectionID;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRedirectionID", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnRedirectionID = value;
            }
        }
        /// <summary>
        /// Wraps PopupOnRing under DispId 211, next to PopupOnRingBack at 212; each has its own
        /// guarded forwarding.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(211)]
        public virtual bool PopupOnRing
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRing", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnRing;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRing", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnRing = value;
            }
        }
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(212)]
        public virtual bool PopupOnRingBack
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRingBack", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnRingBack;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnRingBack", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnRingBack = value;
            }
        }
        /// <summary>
        /// DispId 213 for PopupOnSilence, guarded and forwarded like every other flag here.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(213)]
        public virtual bool PopupOnSilence
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnSilence", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnSilence;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnSilence", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PopupOnSilence = value;
            }
        }
        /// <summary>
        /// DispId 214 for PopupOnSpecialInfo, the highest id in this run. Any new property added
        /// after it should keep both the null-check pattern and a unique dispatch id.
        /// </summary>
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden), global::System.ComponentModel.Browsable(false), global::System.Runtime.InteropServices.DispId(214)]
        public virtual bool PopupOnSpecialInfo
        {
            get
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnSpecialInfo", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PopupOnSpecialInfo;
            }
            set
            {
                if (ocx == null)
                    throw new global::System.Windows.Forms.AxHost.InvalidActiveXStateException("PopupOnSpecialInfo", global::System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                // The last setter in the class: like the others, it changes only the control's
                // state, and that state is lost with the control, since this wrapper keeps no
                // copy.
                ocx.PopupOnSpecialInfo = value;
            }
        }

    }

}
