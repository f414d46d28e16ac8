/*
 * Passes the events of the etTT37 COM controls on to .NET subscribers. Each sink class implements
 * one of the control's event interfaces and turns each callback into an argument object. It then
 * calls its owner's internal RaiseOn… method, which invokes the subscribed handlers with the owner
 * as sender. The AxetLine part forwards properties to the attached control through Ocx. It
 * attaches the control and its sink in AttachInterfaces then CreateSink, and keeps the Advise
 * cookie that DetachSink hands back.
 */
using System;
using System.ComponentModel;

namespace AxetTT37
{
    /// <summary>
    /// Arguments of a warning; the constructor sets both public fields from the callback's
    /// parameters.
    /// </summary>
    public class IetPlayEvents_OnWarningEvent
    {
        public int warningNumber;
        public string warningText;

        public IetPlayEvents_OnWarningEvent(int warningNumber, string warningText)
        {
            this.warningNumber = warningNumber;
            this.warningText = warningText;
        }
    }

    /// <summary>
    /// The sender is the AxetPlay that owns the sink, not the COM control.
    /// </summary>
    public delegate void IetPlayEvents_OnWarningEventHandler(object sender, IetPlayEvents_OnWarningEvent e);

    /// <summary>
    /// Arguments of a log callback, holding the one line the control reported.
    /// </summary>
    public class IetPlayEvents_OnLogEvent
    {
        public string line;

        public IetPlayEvents_OnLogEvent(string line)
        {
            this.line = line;
        }
    }

    public delegate void IetPlayEvents_OnLogEventHandler(object sender, IetPlayEvents_OnLogEvent e);

    /// <summary>Event sink of the wave player: passes each event of the control on to its AxetPlay.</summary>
    public class AxetPlayEventMulticaster : etTT37.IetPlayEvents
    {
        /// <summary>
        /// The wrapper whose Raise methods every callback calls; it is set once by the constructor.
        /// </summary>
        private AxetPlay parent;

        public AxetPlayEventMulticaster(AxetPlay parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Callbacks without data pass EventArgs.Empty, and every callback passes parent as the
        /// sender.
        /// </summary>
        public virtual void OnDone() { parent.RaiseOnOnDone(parent, EventArgs.Empty); }
        public virtual void OnError() { parent.RaiseOnOnError(parent, EventArgs.Empty); }
        public virtual void OnLoaded() { parent.RaiseOnOnLoaded(parent, EventArgs.Empty); }
        public virtual void OnLoop() { parent.RaiseOnOnLoop(parent, EventArgs.Empty); }
        public virtual void OnTimer() { parent.RaiseOnOnTimer(parent, EventArgs.Empty); }
        /// <summary>
        /// Callbacks with data wrap their parameters in a new argument object on each call.
        /// </summary>
        public virtual void OnWarning(int warningNumber, string warningText) { parent.RaiseOnOnWarning(parent, new IetPlayEvents_OnWarningEvent(warningNumber, warningText)); }
        public virtual void OnLog(string line) { parent.RaiseOnOnLog(parent, new IetPlayEvents_OnLogEvent(line)); }
    }

    /// <summary>Event sink of the line control: passes each event of the control on to its AxetLine.</summary>
    public class AxetLineEventMulticaster : etTT37.IetLineEvents
    {
        /// <summary>
        /// The wrapper that receives every line callback; it is set once by the constructor.
        /// </summary>
        private AxetLine parent;

        public AxetLineEventMulticaster(AxetLine parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Each line callback builds the matching etTT37 argument type from the call value and any
        /// extra parameters, such as ringCount or the caller's number and name.
        /// </summary>
        public virtual void OnCallBegin(int call) { parent.RaiseOnOnCallBegin(parent, new etTT37.IetLineEvents_OnCallBeginEvent(call)); }
        public virtual void OnOffering(int call) { parent.RaiseOnOnOffering(parent, new etTT37.IetLineEvents_OnOfferingEvent(call)); }
        public virtual void OnRing(int call, int ringCount) { parent.RaiseOnOnRing(parent, new etTT37.IetLineEvents_OnRingEvent(call, ringCount)); }
        public virtual void OnCallerID(int call, string number, string name) { parent.RaiseOnOnCallerID(parent, new etTT37.IetLineEvents_OnCallerIDEvent(call, number, name)); }
        public virtual void OnConnected(int call) { parent.RaiseOnOnConnected(parent, new etTT37.IetLineEvents_OnConnectedEvent(call)); }
        public virtual void OnDisconnected(int call) { parent.RaiseOnOnDisconnected(parent, new etTT37.IetLineEvents_OnDisconnectedEvent(call)); }
        public virtual void OnIdle(int call) { parent.RaiseOnOnIdle(parent, new etTT37.IetLineEvents_OnIdleEvent(call)); }
        public virtual void OnCallEnd(int call) { parent.RaiseOnOnCallEnd(parent, new etTT37.IetLineEvents_OnCallEndEvent(call)); }
    }

    public partial class AxetLine : ISupportInitialize
    {
        /// <summary>
        /// The cookie Advise returns in CreateSink, which DetachSink passes to Unadvise. It stays 0
        /// until CreateSink runs.
        /// </summary>
        private int sinkCookie;

        /// <summary>
        /// Each property goes through Ocx with its own name and access kind, so a read or write
        /// made before the control is attached names the property in the exception.
        /// </summary>
        public virtual int DeviceCount { get { return Ocx("DeviceCount", false).DeviceCount; } }
        public virtual StdVCL.IStrings DeviceList { get { return Ocx("DeviceList", false).DeviceList; } }
        public virtual string DeviceName { get { return Ocx("DeviceName", false).DeviceName; } }
        public virtual int DeviceID { get { return Ocx("DeviceID", false).DeviceID; } set { Ocx("DeviceID", true).DeviceID = value; } }
        public virtual bool DeviceActive { get { return Ocx("DeviceActive", false).DeviceActive; } set { Ocx("DeviceActive", true).DeviceActive = value; } }
        public virtual bool PrivilegeMonitor { get { return Ocx("PrivilegeMonitor", false).PrivilegeMonitor; } set { Ocx("PrivilegeMonitor", true).PrivilegeMonitor = value; } }
        public virtual bool PrivilegeOwner { get { return Ocx("PrivilegeOwner", false).PrivilegeOwner; } set { Ocx("PrivilegeOwner", true).PrivilegeOwner = value; } }
        public virtual string CallCallerIDName { get { return Ocx("CallCallerIDName", false).CallCallerIDName; } }
        public virtual string CallCallerIDNumber { get { return Ocx("CallCallerIDNumber", false).CallCallerIDNumber; } }

        /// <summary>
        /// Throws InvalidActiveXStateException with PropertySet or PropertyGet while no control is
        /// attached; otherwise returns the attached control.
        /// </summary>
        private etTT37.IetLine Ocx(string property, bool set)
        {
            if (ocx == null) throw new InvalidActiveXStateException(property, set ? ActiveXInvokeKind.PropertySet : ActiveXInvokeKind.PropertyGet);
            return ocx;
        }

        /// <summary>
        /// Each public event adds and removes handlers on its delegate field; OnOffering uses the
        /// field OnOfferingEvent2.
        /// </summary>
        public event etTT37.IetLineEvents_OnCallBeginEventHandler OnCallBegin { add { OnCallBeginEvent += value; } remove { OnCallBeginEvent -= value; } }
        public event etTT37.IetLineEvents_OnOfferingEventHandler OnOffering { add { OnOfferingEvent2 += value; } remove { OnOfferingEvent2 -= value; } }
        public event etTT37.IetLineEvents_OnRingEventHandler OnRing { add { OnRingEvent += value; } remove { OnRingEvent -= value; } }
        public event etTT37.IetLineEvents_OnCallerIDEventHandler OnCallerID { add { OnCallerIDEvent += value; } remove { OnCallerIDEvent -= value; } }
        public event etTT37.IetLineEvents_OnConnectedEventHandler OnConnected { add { OnConnectedEvent += value; } remove { OnConnectedEvent -= value; } }
        public event etTT37.IetLineEvents_OnDisconnectedEventHandler OnDisconnected { add { OnDisconnectedEvent += value; } remove { OnDisconnectedEvent -= value; } }
        public event etTT37.IetLineEvents_OnIdleEventHandler OnIdle { add { OnIdleEvent += value; } remove { OnIdleEvent -= value; } }
        public event etTT37.IetLineEvents_OnCallEndEventHandler OnCallEnd { add { OnCallEndEvent += value; } remove { OnCallEndEvent -= value; } }

        /// <summary>
        /// With no subscriber the null check makes a Raise call do nothing; otherwise the handlers
        /// run with the sender the sink passed.
        /// </summary>
        internal void RaiseOnOnCallBegin(object sender, etTT37.IetLineEvents_OnCallBeginEvent e) { if (OnCallBeginEvent != null) OnCallBeginEvent(sender, e); }
        internal void RaiseOnOnOffering(object sender, etTT37.IetLineEvents_OnOfferingEvent e) { if (OnOfferingEvent2 != null) OnOfferingEvent2(sender, e); }
        internal void RaiseOnOnRing(object sender, etTT37.IetLineEvents_OnRingEvent e) { if (OnRingEvent != null) OnRingEvent(sender, e); }
        internal void RaiseOnOnCallerID(object sender, etTT37.IetLineEvents_OnCallerIDEvent e) { if (OnCallerIDEvent != null) OnCallerIDEvent(sender, e); }
        internal void RaiseOnOnConnected(object sender, etTT37.IetLineEvents_OnConnectedEvent e) { if (OnConnectedEvent != null) OnConnectedEvent(sender, e); }
        internal void RaiseOnOnDisconnected(object sender, etTT37.IetLineEvents_OnDisconnectedEvent e) { if (OnDisconnectedEvent != null) OnDisconnectedEvent(sender, e); }
        internal void RaiseOnOnIdle(object sender, etTT37.IetLineEvents_OnIdleEvent e) { if (OnIdleEvent != null) OnIdleEvent(sender, e); }
        internal void RaiseOnOnCallEnd(object sender, etTT37.IetLineEvents_OnCallEndEvent e) { if (OnCallEndEvent != null) OnCallEndEvent(sender, e); }

        /// <summary>
        /// The line control comes from AxHost where it makes one; AxHost here (Mono has no COM)
        /// makes none, so the wrapper makes the etTT37 stand-in's line control itself.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // A control returned by GetOcx that is not an IetLine makes the cast throw
            // InvalidCastException.
            ocx = (etTT37.IetLine)(GetOcx() ?? new etTT37.etLine());
        }

        protected override void CreateSink()
        {
            eventMulticaster = new AxetLineEventMulticaster(this);
            // Casts to the concrete etLine to reach Advise, so it must run after AttachInterfaces
            // has set ocx. A control of another class throws InvalidCastException here.
            sinkCookie = ((etTT37.etLine)ocx).Advise(eventMulticaster);
        }

        /// <summary>
        /// Uses the cookie saved by CreateSink; called before CreateSink it passes 0.
        /// </summary>
        protected override void DetachSink()
        {
            ((etTT37.etLine)ocx).Unadvise(sinkCookie);
        }

        /// <summary>Ends the designer's set-up; the control is attached then, as AxHost would have done.</summary>
        void ISupportInitialize.EndInit()
        {
            // Runs the base end of set-up first, so any attachment it performs has already
            // happened when ocx is tested.
            EndInit();
            // Attaching only while ocx is null keeps the sink from being advised twice.
            // AttachInterfaces runs before CreateSink because CreateSink needs ocx.
            if (ocx == null)
            {
                AttachInterfaces();
                CreateSink();
            }
        }
    }
}
