/*
 * Exposes a hosted ActiveX control's members as .NET properties on an AxHost-derived Windows Forms
 * control, where each getter or setter passes the call through to the ocx member. Every accessor
 * except those of Enabled first checks ocx for null and throws
 * AxHost.InvalidActiveXStateException, naming the property and whether a get or a set was tried.
 * Callers therefore have to wait until ocx is available before touching these properties. The
 * DispId attributes tie each property to a dispatch ID on the COM side, and the designer
 * attributes keep these run-time values out of designer-generated code. Apart from Enabled, which
 * also updates the base Control, the wrapper stores no value of its own, so every read returns
 * whatever the ActiveX control reports at that moment.
 */
namespace AxetTT37
{
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
    public partial class AxetLine : System.Windows.Forms.AxHost
    {
        
        /// <summary>
        /// Declares dispatch ID 215. Browsable(false) hides the property from the Properties
        /// window, and Hidden stops the designer from writing an assignment for it into form code.
        /// Any value must therefore be set from code at run time.
        /// </summary>
        [DispIdAttribute(215)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool PopupOnTAPIMessage
        {
            get
            {
                // While ocx is null the getter throws instead of returning a default such as
                // false. Code that may run before the control is ready must catch
                // InvalidActiveXStateException or delay the read.
                if ((this.ocx == null))
                {
                    // The exception carries the property name and PropertyGet, so a failure can be
                    // traced to this exact accessor and direction.
                    throw new AxHost.InvalidActiveXStateException("PopupOnTAPIMessage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PopupOnTAPIMessage;
            }
            set
            {
                // The setter throws too when ocx is null. Nothing is stored for later, so a value
                // assigned too early is lost unless the caller assigns it again.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PopupOnTAPIMessage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value goes straight to the ActiveX control. The wrapper adds no validation
                // and raises no change event of its own.
                this.ocx.PopupOnTAPIMessage = value;
            }
        }
        
        /// <summary>
        /// Pairs with PopupOnTAPIMessage under ID 216 and uses the same guard and forwarding.
        /// Neither setter touches the other value, so the two flags can be set independently.
        /// </summary>
        [DispIdAttribute(216)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool PopupOnTAPIReply
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PopupOnTAPIReply", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PopupOnTAPIReply;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PopupOnTAPIReply", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PopupOnTAPIReply = value;
            }
        }

        /// <summary>
        /// This property is read-only because it has no setter, so an assignment fails at compile
        /// time instead of reaching the control. The getter returns the int exactly as the control
        /// reports it.
        /// </summary>
        [DispIdAttribute(217)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalDevice
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalDevice", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalDevice;
            }
        }
        
        /// <summary>
        /// This is another read-only int, under ID 218. The wrapper applies no conversion, so the
        /// caller receives and interprets the raw value.
        /// </summary>
        [DispIdAttribute(218)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalAvailableModes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalAvailableModes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalAvailableModes;
            }
        }
        
        /// <summary>
        /// Read-only under ID 219. Each read is a fresh call to the control, so the value can
        /// differ between two reads if the control's state changes.
        /// </summary>
        [DispIdAttribute(219)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalSharing
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalSharing", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalSharing;
            }
        }
        
        /// <summary>
        /// Unlike its read-only neighbours, this property can be written. The wrapper does no range
        /// check, so any int, including zero or a negative number, is passed to the control as
        /// given.
        /// </summary>
        [DispIdAttribute(220)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalID
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalID;
            }
            // Setting follows the same rule as every other setter here: with ocx null the call
            // throws and nothing is changed.
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalID", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TerminalID = value;
            }
        }
        
        /// <summary>
        /// Read-only. TerminalCount and TerminalList are fetched by separate calls, so code that
        /// reads both cannot rely on them coming from one moment in the control's state.
        /// </summary>
        [DispIdAttribute(221)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalCount;
            }
        }
        
        /// <summary>
        /// Returns the control's string as it arrives. The wrapper does not turn a null into an
        /// empty string, so callers should handle both.
        /// </summary>
        [DispIdAttribute(222)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string TerminalName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalName;
            }
        }
        
        /// <summary>
        /// Passes the StdVCL.IStrings interface on without wrapping it in a .NET collection, so
        /// items are read through that interface's own members.
        /// </summary>
        [DispIdAttribute(223)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual StdVCL.IStrings TerminalList
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalList", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalList;
            }
        }
        
        /// <summary>
        /// This is the writable counterpart to TerminalAvailableModes. The setter does not compare
        /// a new value with the available modes, so the wrapper accepts any int.
        /// </summary>
        [DispIdAttribute(224)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TerminalActiveModes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalActiveModes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TerminalActiveModes;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TerminalActiveModes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TerminalActiveModes = value;
            }
        }
        
        /// <summary>
        /// This property lacks Browsable(false), so the Properties window lists it by default.
        /// Hidden serialization still means no assignment for it is written into designer-generated
        /// code.
        /// </summary>
        [DispIdAttribute(225)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIHighVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIHighVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIHighVersion;
            }
            // This setter guards on ocx the same way, so a value entered while ocx is null raises
            // the exception instead of being kept.
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIHighVersion", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TAPIHighVersion = value;
            }
        }
        
        /// <summary>
        /// Forms a pair with TAPIHighVersion. The wrapper never compares the two values, so it
        /// accepts them in either order, including a low value above the high one.
        /// </summary>
        [DispIdAttribute(226)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPILowVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPILowVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPILowVersion;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPILowVersion", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TAPILowVersion = value;
            }
        }
        
        /// <summary>
        /// Read-only string under ID 227. As with TerminalName, the result is passed through
        /// without any null-to-empty conversion.
        /// </summary>
        [DispIdAttribute(227)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string TAPITSP
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPITSP", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPITSP;
            }
        }
        
        /// <summary>
        /// Read-only, unlike TAPIHighVersion and TAPILowVersion, which both have setters. This
        /// value can only be read back from the control.
        /// </summary>
        [DispIdAttribute(228)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIVersion;
            }
        }
        
        /// <summary>
        /// The four ExtensionID properties, numbered 0 to 3 under IDs 229 to 232, are separate
        /// read-only ints. Reading all four makes four distinct calls to the control, not a single
        /// combined read.
        /// </summary>
        [DispIdAttribute(229)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionID0
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionID0", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionID0;
            }
        }
        
        /// <summary>
        /// This is the second of the four extension ID values, and it uses the same null guard and
        /// the same pass-through getter.
        /// </summary>
        [DispIdAttribute(230)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionID1
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionID1", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionID1;
            }
        }
        
        /// <summary>
        /// This is the third extension ID value. Because it is read-only, an assignment to it is
        /// rejected at compile time.
        /// </summary>
        [DispIdAttribute(231)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionID2
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionID2", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionID2;
            }
        }
        
        /// <summary>
        /// This is the fourth and last extension ID value, under ID 232, which closes the run that
        /// starts at 229.
        /// </summary>
        [DispIdAttribute(232)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionID3
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionID3", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionID3;
            }
        }
        
        /// <summary>
        /// Read-only, unlike TAPIExtensionHighVersion and TAPIExtensionLowVersion that follow it,
        /// which accept values through setters.
        /// </summary>
        [DispIdAttribute(233)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionVersion;
            }
        }
        
        /// <summary>
        /// Like TAPIHighVersion, this property has no Browsable(false), so it shows in the
        /// Properties window but is not written into designer code.
        /// </summary>
        [DispIdAttribute(234)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionHighVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionHighVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionHighVersion;
            }
            // The set is forwarded unchanged. There is no check against TAPIExtensionLowVersion,
            // so the two can be assigned in any order.
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionHighVersion", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TAPIExtensionHighVersion = value;
            }
        }
        
        /// <summary>
        /// This is the lower counterpart of TAPIExtensionHighVersion and carries the same
        /// attributes, guard and forwarding.
        /// </summary>
        [DispIdAttribute(235)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TAPIExtensionLowVersion
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionLowVersion", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TAPIExtensionLowVersion;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TAPIExtensionLowVersion", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TAPIExtensionLowVersion = value;
            }
        }
        
        /// <summary>
        /// This read-only bool is returned straight from the control. A false result comes from the
        /// control itself and never from the wrapper, because the null case throws instead.
        /// </summary>
        [DispIdAttribute(236)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool WavePlayAvailable
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WavePlayAvailable", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WavePlayAvailable;
            }
        }
        
        /// <summary>
        /// Read-only int under ID 237. It is read separately from WavePlayAvailable, so code that
        /// checks both makes two calls.
        /// </summary>
        [DispIdAttribute(237)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int WavePlayID
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WavePlayID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WavePlayID;
            }
        }
        
        /// <summary>
        /// This read-only bool mirrors WavePlayAvailable on the record side. A null ocx throws here
        /// rather than giving false.
        /// </summary>
        [DispIdAttribute(238)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool WaveRecordAvailable
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WaveRecordAvailable", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WaveRecordAvailable;
            }
        }
        
        /// <summary>
        /// This read-only int is fetched by its own call, the same way WavePlayID is.
        /// </summary>
        [DispIdAttribute(239)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int WaveRecordID
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("WaveRecordID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WaveRecordID;
            }
        }
        
        /// <summary>
        /// This int is writable. The wrapper forwards any value, including zero, without checking
        /// it against ConferenceList or ConferenceCount.
        /// </summary>
        [DispIdAttribute(240)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ConferenceConsultCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferenceConsultCall", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferenceConsultCall;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferenceConsultCall", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConferenceConsultCall = value;
            }
        }
        
        /// <summary>
        /// Read-only count under ID 241. It comes from a different call than ConferenceList, so the
        /// two can disagree if the control's state changes between the reads.
        /// </summary>
        [DispIdAttribute(241)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ConferenceCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferenceCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferenceCount;
            }
        }
        
        /// <summary>
        /// Returns the StdVCL.IStrings interface as the control gives it. Items are read through
        /// that interface, not through a .NET collection.
        /// </summary>
        [DispIdAttribute(242)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual StdVCL.IStrings ConferenceList
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferenceList", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferenceList;
            }
        }
        
        /// <summary>
        /// This string is read and written directly. The setter passes a null or empty string on to
        /// the control without checking it.
        /// </summary>
        [DispIdAttribute(243)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ConferencePhoneNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferencePhoneNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferencePhoneNumber;
            }
            // This setter guards on ocx the same way as the rest, so a number assigned while ocx
            // is null is dropped and the exception is raised.
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferencePhoneNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConferencePhoneNumber = value;
            }
        }
        
        /// <summary>
        /// This int is writable, like ConferenceConsultCall. Each of the two is set independently,
        /// so the wrapper enforces no order between them.
        /// </summary>
        [DispIdAttribute(244)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ConferencePrimaryCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferencePrimaryCall", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferencePrimaryCall;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferencePrimaryCall", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ConferencePrimaryCall = value;
            }
        }
        
        /// <summary>
        /// Read-only int under ID 245. Unlike ConferencePrimaryCall and ConferenceConsultCall, it
        /// cannot be assigned from .NET.
        /// </summary>
        [DispIdAttribute(245)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ConferenceHandle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ConferenceHandle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ConferenceHandle;
            }
        }
        
        /// <summary>
        /// This string is writable and is forwarded unchanged, with no formatting or validation in
        /// the wrapper.
        /// </summary>
        [DispIdAttribute(246)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string TransferPhoneNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferPhoneNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TransferPhoneNumber;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferPhoneNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TransferPhoneNumber = value;
            }
        }
        
        /// <summary>
        /// This int is writable and works like TransferConsultCall. The wrapper keeps no relation
        /// between the two values.
        /// </summary>
        [DispIdAttribute(247)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TransferPrimaryCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferPrimaryCall", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TransferPrimaryCall;
            }
            // The assigned int goes straight to the control, or an exception is thrown when ocx is
            // null.
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferPrimaryCall", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TransferPrimaryCall = value;
            }
        }
        
        /// <summary>
        /// This int is writable, under ID 248, and uses the same null guard and direct forwarding
        /// as the other Transfer members.
        /// </summary>
        [DispIdAttribute(248)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TransferConsultCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferConsultCall", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TransferConsultCall;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferConsultCall", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TransferConsultCall = value;
            }
        }
        
        /// <summary>
        /// Read-only int under ID 249. It is the only Transfer member without a setter.
        /// </summary>
        [DispIdAttribute(249)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TransferThreeWayCall
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TransferThreeWayCall", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TransferThreeWayCall;
            }
        }
        
        /// <summary>
        /// Overrides Control.Enabled under dispatch ID -514, the standard OLE ID for Enabled. It is
        /// the only property in this class that works while ocx is null. Browsable(true) keeps it
        /// in the Properties window, and Hidden keeps it out of designer code.
        /// </summary>
        [DispIdAttribute(-514)]
        [BrowsableAttribute(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool Enabled
        {
            get
            {
                // The control's own value is read only when ocx exists and AxHost.PropsValid()
                // returns true. In every other case the base Control value is returned, so an
                // early read gives the value last stored in the base class, not an exception.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                // The base value is always set first, so the Windows Forms side stays in step even
                // without ocx. For example, setting false while ocx is null stores false in the
                // base, and a later early read returns that false.
                base.Enabled = value;
                if ((this.ocx != null))
                {
                    // The value is forwarded only when ocx exists. Unlike the getter, this step
                    // does not check PropsValid(), so it is sent whether or not the properties are
                    // valid.
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// This is a separate bool from Enabled, under ID 314. It goes only to the control and
        /// throws when ocx is null, so setting it leaves the base Control enabled state unchanged.
        /// </summary>
        [DispIdAttribute(314)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EnabledControl
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("EnabledControl", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnabledControl;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("EnabledControl", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnabledControl = value;
            }
        }
        
        /// <summary>
        /// This bool is read and written on the control under ID 315. It has no Browsable(false),
        /// so it appears in the Properties window, but Hidden still keeps it out of designer code.
        /// </summary>
        [DispIdAttribute(315)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CallCalledIDEventFilter
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDEventFilter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCalledIDEventFilter;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDEventFilter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCalledIDEventFilter = value;
            }
        }
        
        /// <summary>
        /// This is the next bool in the CalledID group, under ID 316. It is stored only in the
        /// control, and each get makes a fresh call.
        /// </summary>
        [DispIdAttribute(316)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CallCalledIDFormatName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDFormatName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCalledIDFormatName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDFormatName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCalledIDFormatName = value;
            }
        }
        
        /// <summary>
        /// This string goes directly to the control. The wrapper does not check its format, so an
        /// empty or null string is forwarded as given.
        /// </summary>
        [DispIdAttribute(317)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CallCalledIDMaskNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDMaskNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCalledIDMaskNumber;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCalledIDMaskNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCalledIDMaskNumber = value;
            }
        }

        /// <summary>
        /// This is the Caller counterpart of CallCalledIDEventFilter, and it is set and read
        /// independently of that property.
        /// </summary>
        [DispIdAttribute(318)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CallCallerIDEventFilter
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDEventFilter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCallerIDEventFilter;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDEventFilter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCallerIDEventFilter = value;
            }
        }
        
        /// <summary>
        /// This bool is read and written under ID 319. It does not affect CallCalledIDFormatName,
        /// because each property forwards to its own member on ocx.
        /// </summary>
        [DispIdAttribute(319)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CallCallerIDFormatName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDFormatName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCallerIDFormatName;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDFormatName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCallerIDFormatName = value;
            }
        }
        
        /// <summary>
        /// This string is passed through in both directions without any check, just like
        /// CallCalledIDMaskNumber.
        /// </summary>
        [DispIdAttribute(320)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CallCallerIDMaskNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDMaskNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallCallerIDMaskNumber;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallCallerIDMaskNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallCallerIDMaskNumber = value;
            }
        }
        
        /// <summary>
        /// This bool under ID 321 uses the same guard and forwarding as the other EventFilter
        /// properties. Each filter is set separately on the control.
        /// </summary>
        [DispIdAttribute(321)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CallConnectedIDEventFilter
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallConnectedIDEventFilter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CallConnectedIDEventFilter;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CallConnectedIDEventFilter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CallConnectedIDEventFilter = value;
            }
        }
    }
}
