// Stand-in for the TeleTools wave player control (etPlay). There is no sound device here: the one
// wave device plays a loaded wave file or buffer instantly (the position runs to the end and OnDone
// is raised); the file's format is read from its RIFF header; buffers are kept in memory; the
// TeleScope log is a list of lines. Events go to every sink connected with Advise.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using StdVCL;

namespace etTT37
{
    public partial class etPlay : IetPlay
    {
        private readonly Dictionary<int, IetPlayEvents> _sinks = new Dictionary<int, IetPlayEvents>();
        private readonly Dictionary<int, byte[]> _buffers = new Dictionary<int, byte[]>();
        private readonly Dictionary<int, string> _bufferNames = new Dictionary<int, string>();
        private readonly Strings _devices = new Strings(new[] { "Stand-in wave out" });
        private readonly Strings _log = new Strings(new string[0]);
        private int _nextCookie = 1, _nextBuffer = 1, _deviceId;
        private byte[] _wave;
        private int _dataStart, _dataBytes, _position;
        private string _sourceFile = "";
        private System.Windows.Forms.Timer _timer;
        private uint _interval = 1000;

        public int Advise(IetPlayEvents sink)
        {
            _sinks[_nextCookie] = sink;
            return _nextCookie++;
        }

        public void Unadvise(int cookie) { _sinks.Remove(cookie); }

        private void Raise(Action<IetPlayEvents> e)
        {
            foreach (IetPlayEvents s in _sinks.Values.ToList()) e(s);
        }

        public int ID { get { return 2; } }
        public int ErrorNumber { get; private set; }
        public string ErrorText { get; private set; }
        public string ErrorHex { get { return "0x" + ErrorNumber.ToString("X8", CultureInfo.InvariantCulture); } }

        public int DeviceCount { get { return _devices.Count; } }
        public IStrings DeviceList { get { return _devices; } }
        public int DeviceID { get { return _deviceId; } set { _deviceId = value; } }
        public string DeviceName
        {
            get { return _deviceId >= 0 && _deviceId < _devices.Count ? _devices[_deviceId] : ""; }
            set { _deviceId = _devices.Items.IndexOf(value); }
        }

        /// <summary>Setting true plays the source to its end (OnDone), or fails with a wave error (OnError).</summary>
        public bool DeviceActive
        {
            get { return false; }
            set
            {
                if (!value) return;
                if (_deviceId < 0 || _deviceId >= _devices.Count) { FillErrorStrings(false, 2); return; }
                if (!SourceValid) { FillErrorStrings(false, 11); return; }
                _position = _dataBytes;
                Raise(s => s.OnDone());
            }
        }

        // --- the source: a wave file, or the active buffer ---

        public string SourceFileName
        {
            get { return _sourceFile; }
            set
            {
                _sourceFile = value ?? "";
                Load(File.Exists(_sourceFile) ? File.ReadAllBytes(_sourceFile) : null);
            }
        }

        private void Load(byte[] wave)
        {
            _wave = wave;
            _position = 0;
            _dataStart = _dataBytes = 0;
            SourceFormatTag = SourceFormatChannels = SourceFormatSamplesPerSec = SourceFormatAvgBytesPerSec = SourceFormatBlockAlign = SourceFormatBitsPerSample = SourceFormatBytes = 0;
            if (wave == null || wave.Length < 12 || BitConverter.ToUInt32(wave, 0) != 0x46464952 || BitConverter.ToUInt32(wave, 8) != 0x45564157) return;
            for (int at = 12; at + 8 <= wave.Length;)
            {
                string id = System.Text.Encoding.ASCII.GetString(wave, at, 4);
                int size = BitConverter.ToInt32(wave, at + 4);
                if (id == "fmt " && size >= 16)
                {
                    SourceFormatTag = BitConverter.ToUInt16(wave, at + 8);
                    SourceFormatChannels = BitConverter.ToUInt16(wave, at + 10);
                    SourceFormatSamplesPerSec = BitConverter.ToInt32(wave, at + 12);
                    SourceFormatAvgBytesPerSec = BitConverter.ToInt32(wave, at + 16);
                    SourceFormatBlockAlign = BitConverter.ToUInt16(wave, at + 20);
                    SourceFormatBitsPerSample = BitConverter.ToUInt16(wave, at + 22);
                    SourceFormatBytes = size;
                }
                else if (id == "data")
                {
                    _dataStart = at + 8;
                    _dataBytes = Math.Min(size, wave.Length - _dataStart);
                }
                at += 8 + size + (size & 1);
            }
            if (SourceValid) Raise(s => s.OnLoaded());
        }

        public bool SourceValid { get { return _wave != null && SourceFormatAvgBytesPerSec > 0 && _dataStart > 0; } }
        public int SourceFormatTag { get; private set; }
        public TxWAVFORMATS SourceFormatID { get { return (TxWAVFORMATS)SourceFormatTag; } }
        public string SourceFormatName { get { return Enum.IsDefined(typeof(TxWAVFORMATS), SourceFormatTag) ? SourceFormatID.ToString().Substring(2) : "Format " + SourceFormatTag; } }
        public int SourceFormatChannels { get; private set; }
        public int SourceFormatSamplesPerSec { get; private set; }
        public int SourceFormatAvgBytesPerSec { get; private set; }
        public int SourceFormatBlockAlign { get; private set; }
        public int SourceFormatBitsPerSample { get; private set; }
        public int SourceFormatBytes { get; private set; }
        public float SourceFormatSeconds { get { return SourceValid ? (float)_dataBytes / SourceFormatAvgBytesPerSec : 0; } }

        public int PositionByte { get { return _position; } set { _position = Math.Max(0, Math.Min(value, _dataBytes)); } }
        public int PositionPercent { get { return _dataBytes == 0 ? 0 : (int)(100L * _position / _dataBytes); } set { PositionByte = (int)((long)_dataBytes * value / 100); } }
        public float PositionSecond { get { return SourceValid ? (float)_position / SourceFormatAvgBytesPerSec : 0; } set { PositionByte = (int)(value * SourceFormatAvgBytesPerSec); } }

        // --- memory buffers holding whole wave files ---

        public int SourceBufferHandle { get; set; }
        public bool SourceBufferActive
        {
            get { return _buffers.ContainsKey(SourceBufferHandle) && _wave == _buffers[SourceBufferHandle]; }
            set { if (value && _buffers.ContainsKey(SourceBufferHandle)) Load(_buffers[SourceBufferHandle]); }
        }
        public int SourceBufferCount { get { return _buffers.Count; } }
        public int SourceBufferBytes { get { byte[] b; return _buffers.TryGetValue(SourceBufferHandle, out b) ? b.Length : 0; } }
        public int SourceBufferMemoryPointer { get { return 0; } }
        public IStrings SourceBufferList { get { return new Strings(_buffers.Keys.Select(k => k.ToString(CultureInfo.InvariantCulture))); } }
        public string SourceBufferName
        {
            get { string n; return _bufferNames.TryGetValue(SourceBufferHandle, out n) ? n : ""; }
            set { if (_buffers.ContainsKey(SourceBufferHandle)) _bufferNames[SourceBufferHandle] = value; }
        }

        public bool SourceBufferCreateBuffer(int size)
        {
            if (size < 0) return false;
            SourceBufferHandle = _nextBuffer++;
            _buffers[SourceBufferHandle] = new byte[size];
            return true;
        }

        public bool SourceBufferLoadFromFile(string sFileName)
        {
            if (!File.Exists(sFileName)) { FillErrorStrings(false, 11); return false; }
            if (!_buffers.ContainsKey(SourceBufferHandle)) SourceBufferCreateBuffer(0);
            _buffers[SourceBufferHandle] = File.ReadAllBytes(sFileName);
            _bufferNames[SourceBufferHandle] = Path.GetFileName(sFileName);
            return true;
        }

        public bool SourceBufferLoadFromBuffer(string sHandle)
        {
            int h;
            if (!int.TryParse(sHandle, NumberStyles.Integer, CultureInfo.InvariantCulture, out h) || !_buffers.ContainsKey(h)) return false;
            SourceBufferHandle = h;
            Load(_buffers[h]);
            return true;
        }

        public bool SourceBufferSaveToFile(string sFileName)
        {
            byte[] b;
            if (!_buffers.TryGetValue(SourceBufferHandle, out b)) return false;
            File.WriteAllBytes(sFileName, b);
            return true;
        }

        public bool SourceBufferFreeBuffer()
        {
            if (SourceBufferActive) Load(null);
            _bufferNames.Remove(SourceBufferHandle);
            return _buffers.Remove(SourceBufferHandle);
        }

        /// <summary>Cuts the loaded sound after (or before) the position in seconds; the buffer keeps the result.</summary>
        public bool SourceBufferDeleteAfter(float position) { return Cut(position, true); }
        public bool SourceBufferDeleteBefore(float position) { return Cut(position, false); }

        private bool Cut(float seconds, bool after)
        {
            if (!SourceValid || !_buffers.ContainsKey(SourceBufferHandle)) return false;
            int at = Math.Min(_dataBytes, (int)(seconds * SourceFormatAvgBytesPerSec) / Math.Max(SourceFormatBlockAlign, 1) * Math.Max(SourceFormatBlockAlign, 1));
            int keepFrom = after ? 0 : at, keep = after ? at : _dataBytes - at;
            byte[] head = _wave.Take(_dataStart).ToArray();
            BitConverter.GetBytes(keep).CopyTo(head, _dataStart - 4);
            byte[] wave = head.Concat(_wave.Skip(_dataStart + keepFrom).Take(keep)).ToArray();
            BitConverter.GetBytes(wave.Length - 8).CopyTo(wave, 4);
            _buffers[SourceBufferHandle] = wave;
            Load(wave);
            return true;
        }

        // --- timer, errors, log ---

        public uint TimerInterval { get { return _interval; } set { _interval = Math.Max(value, 1); if (_timer != null) _timer.Interval = (int)_interval; } }
        public bool TimerEnabled
        {
            get { return _timer != null; }
            set
            {
                if (value == (_timer != null)) return;
                if (value)
                {
                    _timer = new System.Windows.Forms.Timer { Interval = (int)_interval };
                    _timer.Tick += (s, e) => Raise(k => k.OnTimer());
                    _timer.Start();
                }
                else { _timer.Dispose(); _timer = null; }
            }
        }

        private static readonly Dictionary<int, string> WaveErrors = new Dictionary<int, string>
        {
            { 0, "No error" }, { 1, "Unspecified error" }, { 2, "Bad device ID" }, { 3, "Driver failed enable" }, { 4, "Device already allocated" },
            { 5, "Invalid handle" }, { 6, "No device driver present" }, { 7, "Out of memory" }, { 8, "Function not supported" }, { 10, "Invalid flag" },
            { 11, "Invalid parameter" }, { 32, "Unsupported wave format" }, { 33, "Still playing" }, { 34, "Header not prepared" }, { 35, "Device is synchronous" },
        };

        public string StringWAVEERR(int iValue)
        {
            string s;
            return WaveErrors.TryGetValue(iValue, out s) ? s : "Unknown wave error " + iValue;
        }

        /// <summary>Sets ErrorNumber and ErrorText from a wave error number and raises OnWarning or OnError.</summary>
        public bool FillErrorStrings(bool bWarning, int lSetError)
        {
            ErrorNumber = lSetError;
            ErrorText = StringWAVEERR(lSetError);
            if (bWarning) Raise(s => s.OnWarning(lSetError, ErrorText)); else Raise(s => s.OnError());
            return true;
        }

        public IStrings TeleScopeLogLines { get { return _log; } set { _log.Items.Clear(); if (value != null) foreach (string l in value) _log.Items.Add(l); } }
        public int TeleScopeLogCount { get { return _log.Count; } set { while (_log.Count > Math.Max(value, 0)) _log.Items.RemoveAt(0); } }

        public bool TeleScopeLogAdd(bool time, string newStr)
        {
            string line = (time ? DateTime.Now.ToString("HH:mm:ss.fff ", CultureInfo.InvariantCulture) : "") + newStr;
            _log.Items.Add(line);
            Raise(s => s.OnLog(line));
            return true;
        }

        public bool TeleScopeLogUpdate(string newStr)
        {
            if (_log.Count == 0) return TeleScopeLogAdd(false, newStr);
            _log[_log.Count - 1] = newStr;
            return true;
        }

        public bool TeleScopeLogClear() { _log.Items.Clear(); return true; }

        public bool TeleScopeLogCopy()
        {
            try { System.Windows.Forms.Clipboard.SetText(string.Join(Environment.NewLine, _log.Items)); return true; }
            catch (Exception) { return false; }
        }

        /// <summary>No printer here.</summary>
        public bool TeleScopeLogPrint() { return false; }

        // Writes a title and the properties whose names start with the group's prefix into the log.
        private bool LogGroup(string prefix, string title, string parentProp, string indent)
        {
            TeleScopeLogAdd(false, indent + title);
            foreach (PropertyInfo p in typeof(IetPlay).GetProperties().Where(p => p.Name.StartsWith(prefix)).OrderBy(p => p.Name))
                TeleScopeLogAdd(false, indent + "  " + (string.IsNullOrEmpty(parentProp) ? "" : parentProp + ".") + p.Name + " = " + p.GetValue(this, null));
            return true;
        }

        public bool LogProperties(string title, string parentProp, string indent) { return LogGroup("", title, parentProp, indent); }
        public bool AboutLogProperties(string title, string parentProp, string indent) { return LogGroup("About", title, parentProp, indent); }
        public bool DeviceLogProperties(string title, string parentProp, string indent) { return LogGroup("Device", title, parentProp, indent); }
        public bool ErrorLogProperties(string title, string parentProp, string indent) { return LogGroup("Error", title, parentProp, indent); }
        public bool PopupLogProperties(string title, string parentProp, string indent) { return LogGroup("Popup", title, parentProp, indent); }
        public bool PositionLogProperties(string title, string parentProp, string indent) { return LogGroup("Position", title, parentProp, indent); }
        public bool SourceLogProperties(string title, string parentProp, string indent) { return LogGroup("Source", title, parentProp, indent); }
        public bool SourceBufferLogProperties(string title, string parentProp, string indent) { return LogGroup("SourceBuffer", title, parentProp, indent); }
        public bool SourceFormatLogProperties(string title, string parentProp, string indent) { return LogGroup("SourceFormat", title, parentProp, indent); }
        public bool TeleScopeLogProperties(string title, string parentProp, string indent) { return LogGroup("TeleScope", title, parentProp, indent); }
        public bool TeleScopeLogLogProperties(string title, string parentProp, string indent) { return LogGroup("TeleScopeLog", title, parentProp, indent); }
        public bool TimerLogProperties(string title, string parentProp, string indent) { return LogGroup("Timer", title, parentProp, indent); }
        public bool VolumeLogProperties(string title, string parentProp, string indent) { return LogGroup("Volume", title, parentProp, indent); }

        // --- what the ActiveX host asks of a control ---

        public void InitCtrl(int iControlType, string sBitMap, string sControlName) { }
        public void DesignerUpdate() { }
        public void InitiateAction() { }
        public bool IsRightToLeft() { return false; }
        public bool UseRightToLeftReading() { return false; }
        public bool UseRightToLeftScrollBar() { return false; }
        public int DrawTextBiDiModeFlagsReadingOnly() { return 0; }
    }
}
