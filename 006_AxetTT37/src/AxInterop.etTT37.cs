/*
 * Wraps an ActiveX control, identified by its CLSID, as a Windows Forms control so a form can host
 * it and read or write the control's state through ordinary .NET properties. Each property
 * forwards to the control's interface held in ocx. Before forwarding, it checks that ocx is
 * non-null and throws AxHost.InvalidActiveXStateException naming the property and whether a get or
 * a set was tried. Delegate fields keep subscribers for the control's line events, next to a
 * connection-point cookie and a multicaster field. The properties carry DispIds 39 through 79 in
 * an unbroken run, and every one is hidden from designer serialization.
 */
namespace AxetTT37
{
    [System.ComponentModel.DefaultEvent("OnAddressForward")]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{0f05578d-6221-45cc-bddc-3bacac041219}")]
    public partial class AxetLine : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// An AxHost.ConnectionPointCookie stands for an advise connection to a COM object's event
        /// source. While such a connection exists, the object's events are delivered, and
        /// disconnecting the cookie stops that delivery.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        // Event Handling Members
        private etTT37.IetLineEvents_OnAddressForwardEventHandler OnAddressForwardEvent;
        private etTT37.IetLineEvents_OnAddressStateEventHandler OnAddressStateEvent;
        private etTT37.IetLineEvents_OnBusyEventHandler OnBusyEvent;
        private etTT37.IetLineEvents_OnCallBeginEventHandler OnCallBeginEvent;
        private etTT37.IetLineEvents_OnCalledIDEventHandler OnCalledIDEvent;
        private etTT37.IetLineEvents_OnCallEndEventHandler OnCallEndEvent;
        private etTT37.IetLineEvents_OnCallerIDEventHandler OnCallerIDEvent;
        private etTT37.IetLineEvents_OnCallInfoEventHandler OnCallInfoEvent;
        private etTT37.IetLineEvents_OnCallMediaModeChangeEventHandler OnCallMediaModeChangeEvent;
        private etTT37.IetLineEvents_OnCallOwnerChangeEventHandler OnCallOwnerChangeEvent;
        private etTT37.IetLineEvents_OnCallStateEventHandler OnCallStateEvent;
        private etTT37.IetLineEvents_OnConferencedEventHandler OnConferencedEvent;
        private etTT37.IetLineEvents_OnConnectedEventHandler OnConnectedEvent;
        private etTT37.IetLineEvents_OnConnectedIDEventHandler OnConnectedIDEvent;
        private etTT37.IetLineEvents_OnDevSpecificEventHandler OnDevSpecificEvent;
        private etTT37.IetLineEvents_OnDevSpecificFeatureEventHandler OnDevSpecificFeatureEvent;
        private etTT37.IetLineEvents_OnDialingEventHandler OnDialingEvent;
        private etTT37.IetLineEvents_OnDialtoneEventHandler OnDialtoneEvent;
        private etTT37.IetLineEvents_OnDigitReceivedEventHandler OnDigitReceivedEvent;
        private etTT37.IetLineEvents_OnDigitsGatheredEventHandler OnDigitsGatheredEvent;
        private etTT37.IetLineEvents_OnDigitsSentEventHandler OnDigitsSentEvent;
        private etTT37.IetLineEvents_OnDisconnectedEventHandler OnDisconnectedEvent;
        /// <summary>
        /// This event uses plain System.EventHandler instead of a typed etTT37 handler, so its
        /// subscribers receive only the sender and an EventArgs, with no event-specific data.
        /// </summary>
        private System.EventHandler OnDisconnectedModeDNDorBlockListEvent;
        private etTT37.IetLineEvents_OnHoldEventHandler OnHoldEvent;
        private etTT37.IetLineEvents_OnHoldPendingConferenceEventHandler OnHoldPendingConferenceEvent;
        private etTT37.IetLineEvents_OnHoldPendingTransferEventHandler OnHoldPendingTransferEvent;
        private etTT37.IetLineEvents_OnLineStateEventHandler OnLineStateEvent;
        private etTT37.IetLineEvents_OnProceedingEventHandler OnProceedingEvent;
        private etTT37.IetLineEvents_OnToneSentEventHandler OnToneSentEvent;
        private etTT37.IetLineEvents_OnIdleEventHandler OnIdleEvent;
        /// <summary>
        /// Like the DND-or-block-list disconnect event above, this one is typed as
        /// System.EventHandler, so handlers get no call or line detail from the delegate signature
        /// itself.
        /// </summary>
        private System.EventHandler OnIdleModeDNDorBlockListEvent;
        /// <summary>
        /// OnOfferingEvent and OnOfferingEvent2 are separate fields with different delegate types.
        /// A handler added to one list is not in the other, and each list has to be raised on its
        /// own.
        /// </summary>
        private System.EventHandler OnOfferingEvent;
        private etTT37.IetLineEvents_OnOfferingEventHandler OnOfferingEvent2;
        private etTT37.IetLineEvents_OnRedirectingIDEventHandler OnRedirectingIDEvent;
        private etTT37.IetLineEvents_OnRedirectionIDEventHandler OnRedirectionIDEvent;
        private etTT37.IetLineEvents_OnRingEventHandler OnRingEvent;
        private etTT37.IetLineEvents_OnRingBackEventHandler OnRingBackEvent;
        private etTT37.IetLineEvents_OnSilenceEventHandler OnSilenceEvent;
        private etTT37.IetLineEvents_OnSpecialInfoEventHandler OnSpecialInfoEvent;
        private etTT37.IetLineEvents_OnTAPIMessageEventHandler OnTAPIMessageEvent;
        private etTT37.IetLineEvents_OnTAPIReplyEventHandler OnTAPIReplyEvent;
        private etTT37.IetLineEvents_OnLogEventHandler OnLogEvent;
        private AxetLineEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Typed reference to the control's IetLine interface, and the only path from these
        /// properties to the control. The constructor does not set it, so it starts null, and until
        /// it is assigned every accessor below throws instead of forwarding.
        /// </summary>
        private etTT37.IetLine ocx;
        
        /// <summary>
        /// The string given to the AxHost base constructor is the same CLSID as the ClsidAttribute
        /// on the class. Keep the two identical so both name the same COM class, since the base
        /// class uses this string to pick the object it creates.
        /// </summary>
        public AxetLine() : 
                base("0f05578d-6221-45cc-bddc-3bacac041219")
        {
        }
        
        /// <summary>
        /// Read-only count from the control. Browsable(false) keeps it off the property grid, and
        /// the Hidden serialization setting keeps the designer from writing it into generated code,
        /// so it can only be reached from code at run time.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        public virtual int AddressCount
        {
            get
            {
                // The guard runs before any use of ocx. With a null interface, the caller gets
                // InvalidActiveXStateException tagged PropertyGet instead of a
                // NullReferenceException from the forwarding line.
                if ((this.ocx == null))
                {
                    // The first argument is a string literal that matches the property name.
                    // Renaming the property without editing this literal leaves the exception
                    // reporting the old name.
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The value comes back exactly as the control returns it. No caching, conversion
                // or range check happens here, so every read is a fresh call into the control.
                return this.ocx.AddressCount;
            }
        }
        
        /// <summary>
        /// Read-only integer passed through unchanged. Any masking or decoding of the returned bits
        /// is left to the caller.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        public virtual int AddressFeatures
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressFeatures", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressFeatures;
            }
        }
        
        /// <summary>
        /// Read-write bool. Both accessors repeat the same null guard: the getter reports
        /// PropertyGet and the setter reports PropertySet, so the exception shows which direction
        /// failed.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        public virtual bool AddressForwardActive
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardActive", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardActive;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardActive", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The assigned value goes to the control without any check here. Whatever
                // acceptance or rejection happens for a given value is outside this wrapper.
                this.ocx.AddressForwardActive = value;
            }
        }
        
        /// <summary>
        /// Read-write string. A null or empty value is passed on in both directions exactly as
        /// given, with no trimming or null replacement in the wrapper.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(42)]
        public virtual string AddressForwardCaller
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardCaller", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardCaller;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardCaller", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The wrapper stores nothing itself. After this write, reading
                // AddressForwardCaller again asks the control rather than returning the assigned
                // string from a local field.
                this.ocx.AddressForwardCaller = value;
            }
        }
        
        /// <summary>
        /// Read-only, with no setter declared, so code that assigns to it fails to compile instead
        /// of failing at run time.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(43)]
        public virtual int AddressForwardConsultCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardConsultCall", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardConsultCall;
            }
        }
        
        /// <summary>
        /// Read-write integer with DispId 44, forwarded as is in both directions. Only the null
        /// check of ocx is done here, and there is no validation of which integers count as modes.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(44)]
        public virtual int AddressForwardMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardMode = value;
            }
        }
        
        /// <summary>
        /// Read-only integer. The wrapper does not tie it to any other forwarding property, so
        /// keeping it consistent with the forward entries is the control's concern.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(45)]
        public virtual int AddressForwardNumEntries
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardNumEntries", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardNumEntries;
            }
        }
        
        /// <summary>
        /// Read-write string forwarded without format or length checks. Whatever the caller assigns
        /// reaches the control unchanged.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(46)]
        public virtual string AddressForwardPhoneNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardPhoneNumber", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardPhoneNumber;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardPhoneNumber", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardPhoneNumber = value;
            }
        }
        
        /// <summary>
        /// Unlike the properties above, this one has no Browsable(false), so it does appear in the
        /// property grid. The Hidden serialization setting still stops values edited there from
        /// being written into designer-generated code. The same pair of attributes applies to all
        /// six AddressForwardParameters properties.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(47)]
        public virtual int AddressForwardParametersAddressID
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersAddressID", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersAddressID;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersAddressID", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersAddressID = value;
            }
        }
        
        /// <summary>
        /// Second of the six AddressForwardParameters properties that stay visible in the property
        /// grid but are not serialized. Its read-write integer is forwarded with only the ocx null
        /// check.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        public virtual int AddressForwardParametersBearerMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersBearerMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersBearerMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersBearerMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersBearerMode = value;
            }
        }
        
        /// <summary>
        /// Integer flags for the forward parameters, read and written through unchanged. Combining
        /// or testing individual bits is up to the caller.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(49)]
        public virtual int AddressForwardParametersFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersFlags;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersFlags = value;
            }
        }
        
        /// <summary>
        /// Read-write bool with DispId 50. Like its neighbours it is visible in the property grid,
        /// but with the Hidden serialization setting a value picked there is not kept in the form's
        /// generated code.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        public virtual bool AddressForwardParametersDefaults
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersDefaults", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersDefaults;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersDefaults", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersDefaults = value;
            }
        }
        
        /// <summary>
        /// Read-write integer forwarded in both directions. Like the other forward-parameter
        /// properties, it has no Browsable(false) and so can be seen at design time.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        public virtual int AddressForwardParametersMediaMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersMediaMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersMediaMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersMediaMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersMediaMode = value;
            }
        }
        
        /// <summary>
        /// Last of the visible, non-serialized forward-parameter properties. The integer goes to
        /// and from the control with no unit conversion or range check in this wrapper.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        public virtual int AddressForwardParametersNoAnswerTimeout
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersNoAnswerTimeout", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressForwardParametersNoAnswerTimeout;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressForwardParametersNoAnswerTimeout", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressForwardParametersNoAnswerTimeout = value;
            }
        }
        
        /// <summary>
        /// Read-only. Nothing is cached, so two reads in a row each go back to the control and
        /// return whatever it reports at that moment.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        public virtual int AddressNumActiveCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressNumActiveCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressNumActiveCalls;
            }
        }
        
        /// <summary>
        /// Read-only integer with DispId 54, hidden from both the property grid and designer
        /// serialization like most properties in this class.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(54)]
        public virtual int AddressNumInUse
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressNumInUse", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressNumInUse;
            }
        }
        
        /// <summary>
        /// Read-only count forwarded directly. The null guard means that reading it before ocx is
        /// set throws instead of returning zero.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(55)]
        public virtual int AddressNumOnHoldCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressNumOnHoldCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressNumOnHoldCalls;
            }
        }
        
        /// <summary>
        /// Read-only. Its DispId of 56 sits in the unbroken run from 39 to 79, so adding a property
        /// in the middle of this block would mean changing the numbers that follow it.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(56)]
        public virtual int AddressNumOnHoldPendCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressNumOnHoldPendCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressNumOnHoldPendCalls;
            }
        }
        
        /// <summary>
        /// Read-only integer passed straight through from the control, with the same
        /// PropertyGet-tagged exception when ocx is null.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(57)]
        public virtual int AddressNumRingsNoAnswer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressNumRingsNoAnswer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressNumRingsNoAnswer;
            }
        }
        
        /// <summary>
        /// Read-write integer. The setter forwards the new ID without checking it against
        /// AddressCount or any other property of this wrapper.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        public virtual int AddressID
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressID", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressID;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressID", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressID = value;
            }
        }
        
        /// <summary>
        /// Returns the StdVCL.IStrings COM interface reference as the control hands it over. It is
        /// not turned into a .NET collection, so callers work with that interface directly.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        public virtual StdVCL.IStrings AddressList
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressList", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressList;
            }
        }
        
        /// <summary>
        /// Read-write string forwarded in both directions. A null value is passed to the control
        /// unchecked.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        public virtual string AddressName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AddressName = value;
            }
        }
        
        /// <summary>
        /// From here to the end, DispIds 61 through 79 form a block of 19 read-only
        /// AddressCapabilities properties. Each one has only a getter with the same ocx guard.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        public virtual int AddressCapabilitiesBusyModes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesBusyModes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesBusyModes;
            }
        }
        
        /// <summary>
        /// Read-only flags integer. No bit splitting happens in the wrapper.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        public virtual int AddressCapabilitiesCalledIDFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesCalledIDFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesCalledIDFlags;
            }
        }
        
        /// <summary>
        /// Read-only integer with DispId 63, returned exactly as the control reports it.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(63)]
        public virtual int AddressCapabilitiesCallerIDFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesCallerIDFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesCallerIDFlags;
            }
        }
        
        /// <summary>
        /// Read-only, and hidden from the property grid. It is fetched again from the control on
        /// each access.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(64)]
        public virtual int AddressCapabilitiesCallInfoStates
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesCallInfoStates", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesCallInfoStates;
            }
        }
        
        /// <summary>
        /// Read-only integer forwarded with only the null check of ocx before the call.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(65)]
        public virtual int AddressCapabilitiesCallStates
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesCallStates", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesCallStates;
            }
        }
        
        /// <summary>
        /// Read-only flags value with DispId 66, passed through without masking.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(66)]
        public virtual int AddressCapabilitiesFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesFlags;
            }
        }
        
        /// <summary>
        /// Read-only integer. The wrapper does no size arithmetic or allocation based on it, and
        /// callers get the raw number.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(67)]
        public virtual int AddressCapabilitiesDevSpecificSize
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesDevSpecificSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesDevSpecificSize;
            }
        }
        
        /// <summary>
        /// Read-only flags integer. Reading it while ocx is null raises
        /// InvalidActiveXStateException with this property's name and PropertyGet.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        public virtual int AddressCapabilitiesConnectedIDFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesConnectedIDFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesConnectedIDFlags;
            }
        }
        
        /// <summary>
        /// Read-only integer with DispId 69, part of the hidden, non-serialized capabilities block.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(69)]
        public virtual int AddressCapabilitiesDialToneModes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesDialToneModes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesDialToneModes;
            }
        }
        
        /// <summary>
        /// Read-only, with no setter, so code cannot assign it, and each read is a direct call into
        /// the control.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(70)]
        public virtual int AddressCapabilitiesDisconnectModes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesDisconnectModes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesDisconnectModes;
            }
        }
        
        /// <summary>
        /// Read-only flags integer forwarded unchanged.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        public virtual int AddressCapabilitiesRedirectingIDFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesRedirectingIDFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesRedirectingIDFlags;
            }
        }
        
        /// <summary>
        /// Read-only flags value. It and the RedirectingID property above are separate properties
        /// with separate DispIds, 71 and 72, and the wrapper does not relate one to the other.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        public virtual int AddressCapabilitiesRedirectionIDFlags
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesRedirectionIDFlags", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesRedirectionIDFlags;
            }
        }
        
        /// <summary>
        /// Read-only integer with DispId 73. Any per-feature bit testing is left to the caller.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        public virtual int AddressCapabilitiesCallFeatures
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesCallFeatures", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesCallFeatures;
            }
        }
        
        /// <summary>
        /// Read-only integer returned directly from the control on each access.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(74)]
        public virtual int AddressCapabilitiesStates
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesStates", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesStates;
            }
        }
        
        /// <summary>
        /// Read-only integer with DispId 75, guarded and forwarded like the rest of the block.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(75)]
        public virtual int AddressCapabilitiesSpecialInfo
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesSpecialInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesSpecialInfo;
            }
        }
        
        /// <summary>
        /// Read-only maximum reported by the control. The wrapper does not compare it with
        /// AddressNumActiveCalls or enforce it in any way.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(76)]
        public virtual int AddressCapabilitiesMaxNumActiveCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesMaxNumActiveCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesMaxNumActiveCalls;
            }
        }
        
        /// <summary>
        /// Read-only limit with DispId 77. It is only passed through, and nothing here checks
        /// AddressNumOnHoldCalls against it.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(77)]
        public virtual int AddressCapabilitiesMaxNumOnHoldCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesMaxNumOnHoldCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesMaxNumOnHoldCalls;
            }
        }
        
        /// <summary>
        /// Read-only limit with DispId 78, forwarded without use anywhere else in the wrapper.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(78)]
        public virtual int AddressCapabilitiesMaxNumOnHoldPendingCalls
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesMaxNumOnHoldPendingCalls", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AddressCapabilitiesMaxNumOnHoldPendingCalls;
            }
        }
        
        /// <summary>
        /// Last property in the block, DispId 79. It is a read-only integer hidden from both the
        /// property grid and designer serialization.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        public virtual int AddressCapabilitiesMaxNumConference
        {
            get
            {
                // Same guard as every accessor in the class: a null ocx means the getter throws
                // rather than forwarding.
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddressCapabilitiesMaxNumConference", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the control's value unchanged, ending the run of getters that forward to
                // ocx.
                return this.ocx.AddressCapabilitiesMaxNumConference;
            }
        }
    }
}
