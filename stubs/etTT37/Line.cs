// Stand-in for the TeleTools TAPI line control (etLine). There is no telephony hardware here: the
// line devices are named by the setting ETTT37_DEVICES (';' between names), and an incoming call
// comes from FeedIncomingCall (tests) or from the setting ETTT37_INCOMING_CALL ("number|name",
// fed a second after a device opens while the program's message loop runs). A call raises the
// line events an answering program handles, to every sink connected with Advise.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using StdVCL;

namespace etTT37
{
    public partial class etLine : IetLine
    {
        private readonly Strings _devices;
        private readonly Dictionary<int, IetLineEvents> _sinks = new Dictionary<int, IetLineEvents>();
        private int _nextCookie = 1, _deviceId = -1, _lastCall;
        private bool _active;
        private string _number = "", _name = "";
        private System.Windows.Forms.Timer _feedTimer;

        public etLine()
        {
            string setting = Environment.GetEnvironmentVariable("ETTT37_DEVICES");
            _devices = new Strings(string.IsNullOrEmpty(setting) ? new[] { "Stand-in TAPI line 1" } : setting.Split(';').Where(s => s.Trim().Length > 0).Select(s => s.Trim()));
            CallCallerIDFormatName = true;
            TeleScopeLogLines = new Strings(new string[0]);
            AddressName = "";
        }

        /// <summary>Connects an event sink; returns the cookie that Unadvise takes.</summary>
        public int Advise(IetLineEvents sink)
        {
            _sinks[_nextCookie] = sink;
            return _nextCookie++;
        }

        public void Unadvise(int cookie) { _sinks.Remove(cookie); }

        private void Raise(Action<IetLineEvents> e)
        {
            foreach (IetLineEvents s in _sinks.Values.ToList()) e(s);
        }

        public int ID { get { return 1; } }
        public bool Enabled { get; set; }
        public int ErrorNumber { get; private set; }
        public string ErrorText { get; private set; }
        public string ErrorHex { get { return "0x" + ErrorNumber.ToString("X8", CultureInfo.InvariantCulture); } }
        public string AddressName { get; set; }
        public bool PrivilegeMonitor { get; set; }
        public bool PrivilegeOwner { get; set; }
        public IStrings TeleScopeLogLines { get; set; }
        public int TeleScopeLogCount { get; set; }

        public int DeviceCount { get { return _devices.Count; } }
        public IStrings DeviceList { get { return _devices; } }
        public string DeviceName { get { return _deviceId >= 0 && _deviceId < _devices.Count ? _devices[_deviceId] : ""; } }

        public int DeviceID
        {
            get { return _deviceId; }
            set { if (_active) DeviceActive = false; _deviceId = value; }
        }

        /// <summary>Opens (true) or closes the selected line device; a failure leaves it closed with ErrorNumber and ErrorText set.</summary>
        public bool DeviceActive
        {
            get { return _active; }
            set
            {
                ErrorNumber = 0;
                ErrorText = "";
                if (!value) { _active = false; AddressName = ""; return; }
                if (!Enabled) Fail(-1, "The control is not enabled.");
                else if (_deviceId < 0 || _deviceId >= _devices.Count) Fail(-2, "Bad device ID " + _deviceId + ".");
                else if (!PrivilegeMonitor && !PrivilegeOwner) Fail(-3, "Neither monitor nor owner privilege was asked for.");
                else
                {
                    _active = true;
                    AddressName = DeviceName;
                    FeedFromSetting();
                }
            }
        }

        private void Fail(int number, string text)
        {
            _active = false;
            ErrorNumber = number;
            ErrorText = text;
        }

        private void FeedFromSetting()
        {
            string call = Environment.GetEnvironmentVariable("ETTT37_INCOMING_CALL");
            if (string.IsNullOrEmpty(call) || _feedTimer != null) return;
            _feedTimer = new System.Windows.Forms.Timer { Interval = 1000 };
            _feedTimer.Tick += (s, e) =>
            {
                _feedTimer.Stop();
                string[] parts = call.Split('|');
                if (_active) FeedIncomingCall(parts[0], parts.Length > 1 ? parts[1] : "", true);
            };
            _feedTimer.Start();
        }

        public bool CallCallerIDFormatName { get; set; }
        /// <summary>A mask such as "(###) ###-####": each # takes the number's next digit, or a space when they run out.</summary>
        public string CallCallerIDMaskNumber { get; set; }

        /// <summary>The caller's number of the current (or last) call, through the mask.</summary>
        public string CallCallerIDNumber
        {
            get
            {
                if (string.IsNullOrEmpty(CallCallerIDMaskNumber)) return _number;
                Queue<char> digits = new Queue<char>(_number.Where(char.IsDigit));
                StringBuilder sb = new StringBuilder();
                foreach (char c in CallCallerIDMaskNumber) sb.Append(c != '#' ? c : digits.Count > 0 ? digits.Dequeue() : ' ');
                return sb.ToString();
            }
        }

        /// <summary>The caller's name of the current (or last) call; with CallCallerIDFormatName, "SMITH JOHN" reads "Smith John".</summary>
        public string CallCallerIDName
        {
            get { return CallCallerIDFormatName ? CultureInfo.CurrentCulture.TextInfo.ToTitleCase(_name.ToLower()) : _name; }
        }

        /// <summary>
        /// An incoming call on the open line: call begin, offering, ring, caller ID, then (when
        /// answered) connected, and disconnected, idle and call end. The number and name stay
        /// readable until the next call. Returns the call's handle.
        /// </summary>
        public int FeedIncomingCall(string number, string name, bool answered)
        {
            if (!_active) throw new InvalidOperationException("No line device is open.");
            int call = ++_lastCall;
            _number = number ?? "";
            _name = name ?? "";
            Raise(s => s.OnCallBegin(call));
            Raise(s => s.OnOffering(call));
            Raise(s => s.OnRing(call, 1));
            Raise(s => s.OnCallerID(call, CallCallerIDNumber, CallCallerIDName));
            if (answered) Raise(s => s.OnConnected(call));
            Raise(s => s.OnDisconnected(call));
            Raise(s => s.OnIdle(call));
            Raise(s => s.OnCallEnd(call));
            return call;
        }
    }
}
