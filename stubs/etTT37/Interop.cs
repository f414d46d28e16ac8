// Stand-in for the TeleTools telephony controls' interop types (type libraries etTT37 and StdVCL)
// as 006_AxetTT37 and 003_ObnoFen call them: the line and wave player interfaces, their settings
// (plain properties here) and the line events' delegates. The working parts are in Line.cs and Play.cs.
using System;

namespace etTT37
{
    public enum TxDevEnv { deUnknown = 0, deDelphi = 1, deVB = 2, deVC = 3, deDotNet = 4 }
    public enum TxWindowState { wsNormal = 0, wsMinimized = 1, wsMaximized = 2 }
    /// <summary>Wave format tags (the WAVE_FORMAT_* numbers of the file header).</summary>
    public enum TxWAVFORMATS { wfUnknown = 0, wfPCM = 1, wfADPCM = 2, wfIEEEFloat = 3, wfALaw = 6, wfMuLaw = 7, wfGSM610 = 49 }

    public interface IetLine
    {
        string AboutCompany { get; set; }
        string AboutLevel { get; set; }
        string AboutLines { get; set; }
        bool AboutLoadSerialNumber { get; set; }
        string AboutName { get; set; }
        string AboutSerialNumber { get; set; }
        string AboutUser { get; set; }
        string AboutVersion { get; set; }
        int AddressCapabilitiesBusyModes { get; }
        int AddressCapabilitiesCalledIDFlags { get; }
        int AddressCapabilitiesCallerIDFlags { get; }
        int AddressCapabilitiesCallFeatures { get; }
        int AddressCapabilitiesCallFeatures2 { get; }
        int AddressCapabilitiesCallInfoStates { get; }
        int AddressCapabilitiesCallStates { get; }
        int AddressCapabilitiesConnectedIDFlags { get; }
        int AddressCapabilitiesDevSpecific { get; }
        int AddressCapabilitiesDevSpecificSize { get; }
        int AddressCapabilitiesDialToneModes { get; }
        int AddressCapabilitiesDisconnectModes { get; }
        int AddressCapabilitiesFlags { get; }
        int AddressCapabilitiesMaxNumActiveCalls { get; }
        int AddressCapabilitiesMaxNumConference { get; }
        int AddressCapabilitiesMaxNumOnHoldCalls { get; }
        int AddressCapabilitiesMaxNumOnHoldPendingCalls { get; }
        int AddressCapabilitiesRedirectingIDFlags { get; }
        int AddressCapabilitiesRedirectionIDFlags { get; }
        int AddressCapabilitiesSpecialInfo { get; }
        int AddressCapabilitiesStates { get; }
        int AddressCount { get; }
        int AddressFeatures { get; }
        bool AddressForwardActive { get; set; }
        string AddressForwardCaller { get; set; }
        int AddressForwardConsultCall { get; }
        int AddressForwardMode { get; set; }
        int AddressForwardNumEntries { get; }
        int AddressForwardParametersAddressID { get; set; }
        int AddressForwardParametersBearerMode { get; set; }
        bool AddressForwardParametersDefaults { get; set; }
        int AddressForwardParametersFlags { get; set; }
        int AddressForwardParametersMediaMode { get; set; }
        int AddressForwardParametersNoAnswerTimeout { get; set; }
        string AddressForwardPhoneNumber { get; set; }
        int AddressID { get; set; }
        StdVCL.IStrings AddressList { get; }
        string AddressName { get; set; }
        int AddressNumActiveCalls { get; }
        int AddressNumInUse { get; }
        int AddressNumOnHoldCalls { get; }
        int AddressNumOnHoldPendCalls { get; }
        int AddressNumRingsNoAnswer { get; }
        bool CallCalledIDEventFilter { get; set; }
        bool CallCalledIDFormatName { get; set; }
        string CallCalledIDMaskNumber { get; set; }
        bool CallCallerIDEventFilter { get; set; }
        bool CallCallerIDFormatName { get; set; }
        string CallCallerIDMaskNumber { get; set; }
        bool CallConnectedIDEventFilter { get; set; }
        int CallFeatures { get; }
        int CallFeatures2 { get; }
        int ConferenceConsultCall { get; set; }
        int ConferenceCount { get; }
        int ConferenceHandle { get; }
        StdVCL.IStrings ConferenceList { get; }
        string ConferencePhoneNumber { get; set; }
        int ConferencePrimaryCall { get; set; }
        short Cursor { get; set; }
        int DeviceCapabilitiesDevSpecific { get; }
        bool DoubleBuffered { get; set; }
        bool Enabled { get; set; }
        bool EnabledControl { get; set; }
        string ErrorHex { get; }
        int ErrorNumber { get; }
        string ErrorText { get; }
        int ID { get; }
        bool PopupOnAddressForward { get; set; }
        bool PopupOnBusy { get; set; }
        bool PopupOnCallBegin { get; set; }
        bool PopupOnCalledID { get; set; }
        bool PopupOnCallEnd { get; set; }
        bool PopupOnCallerID { get; set; }
        bool PopupOnCallInfo { get; set; }
        bool PopupOnCallMediaModeChange { get; set; }
        bool PopupOnCallOwnerChange { get; set; }
        bool PopupOnCallState { get; set; }
        bool PopupOnConferenced { get; set; }
        bool PopupOnConnected { get; set; }
        bool PopupOnConnectedID { get; set; }
        bool PopupOnDevSpecific { get; set; }
        bool PopupOnDevSpecificFeature { get; set; }
        bool PopupOnDialing { get; set; }
        bool PopupOnDialtone { get; set; }
        bool PopupOnDigitReceived { get; set; }
        bool PopupOnDigitsGathered { get; set; }
        bool PopupOnDigitsSent { get; set; }
        bool PopupOnDisconnected { get; set; }
        bool PopupOnError { get; set; }
        bool PopupOnHold { get; set; }
        bool PopupOnHoldPendingConference { get; set; }
        bool PopupOnHoldPendingTransfer { get; set; }
        bool PopupOnIdle { get; set; }
        bool PopupOnMessageOff { get; set; }
        bool PopupOnMessageOn { get; set; }
        bool PopupOnOffering { get; set; }
        bool PopupOnProceeding { get; set; }
        bool PopupOnRedirectingID { get; set; }
        bool PopupOnRedirectionID { get; set; }
        bool PopupOnRing { get; set; }
        bool PopupOnRingBack { get; set; }
        bool PopupOnSilence { get; set; }
        bool PopupOnSpecialInfo { get; set; }
        bool PopupOnTAPIMessage { get; set; }
        bool PopupOnTAPIReply { get; set; }
        bool PopupOnToneSent { get; set; }
        int TAPIExtensionHighVersion { get; set; }
        int TAPIExtensionID0 { get; }
        int TAPIExtensionID1 { get; }
        int TAPIExtensionID2 { get; }
        int TAPIExtensionID3 { get; }
        int TAPIExtensionLowVersion { get; set; }
        int TAPIExtensionVersion { get; }
        int TAPIHighVersion { get; set; }
        int TAPILowVersion { get; set; }
        string TAPITSP { get; }
        int TAPIVersion { get; }
        TxDevEnv TeleScopeDevEnv { get; set; }
        bool TeleScopeEvents { get; set; }
        int TeleScopeHeight { get; set; }
        int TeleScopeLeft { get; set; }
        bool TeleScopeLogActive { get; set; }
        int TeleScopeLogCount { get; set; }
        StdVCL.IStrings TeleScopeLogLines { get; set; }
        bool TeleScopeLogTimeStamp { get; set; }
        bool TeleScopeStayOnTop { get; set; }
        int TeleScopeTop { get; set; }
        bool TeleScopeVisible { get; set; }
        int TeleScopeWidth { get; set; }
        TxWindowState TeleScopeWindowState { get; set; }
        int TerminalActiveModes { get; set; }
        int TerminalAvailableModes { get; }
        int TerminalCount { get; }
        int TerminalDevice { get; }
        int TerminalID { get; set; }
        StdVCL.IStrings TerminalList { get; }
        string TerminalName { get; }
        int TerminalSharing { get; }
        int TransferConsultCall { get; set; }
        bool TransferParametersDefaults { get; set; }
        int TransferParametersFlags { get; set; }
        int TransferParametersMediaMode { get; set; }
        int TransferParametersNoAnswerTimeout { get; set; }
        string TransferPhoneNumber { get; set; }
        int TransferPrimaryCall { get; set; }
        int TransferThreeWayCall { get; }
        bool Visible { get; set; }
        int VisibleDockClientCount { get; }
        bool WavePlayAvailable { get; }
        string WavePlayDeviceClass { get; set; }
        int WavePlayID { get; }
        bool WaveRecordAvailable { get; }
        string WaveRecordDeviceClass { get; set; }
        int WaveRecordID { get; }
        bool DeviceActive { get; set; }
        int DeviceCount { get; }
        int DeviceID { get; set; }
        StdVCL.IStrings DeviceList { get; }
        string DeviceName { get; }
        bool PrivilegeMonitor { get; set; }
        bool PrivilegeOwner { get; set; }
        string CallCallerIDName { get; }
        string CallCallerIDNumber { get; }
    }

    public interface IetPlay
    {
        string AboutCompany { get; set; }
        string AboutLevel { get; set; }
        string AboutLines { get; set; }
        bool AboutLoadSerialNumber { get; set; }
        string AboutName { get; set; }
        string AboutSerialNumber { get; set; }
        string AboutUser { get; set; }
        string AboutVersion { get; set; }
        short Cursor { get; set; }
        bool DeviceActive { get; set; }
        bool DeviceCODECsEnabled { get; set; }
        int DeviceCount { get; }
        int DeviceDelay { get; set; }
        int DeviceID { get; set; }
        StdVCL.IStrings DeviceList { get; }
        bool DeviceLoop { get; set; }
        string DeviceName { get; set; }
        bool DevicePause { get; set; }
        int DeviceTimeout { get; set; }
        bool DeviceWait { get; set; }
        bool DoubleBuffered { get; set; }
        bool Enabled { get; set; }
        bool EnabledControl { get; set; }
        string ErrorHex { get; }
        int ErrorNumber { get; }
        string ErrorText { get; }
        int ID { get; }
        bool PopupOnDone { get; set; }
        bool PopupOnError { get; set; }
        bool PopupOnLoaded { get; set; }
        bool PopupOnLoop { get; set; }
        bool PopupOnTimer { get; set; }
        bool PopupOnWarning { get; set; }
        int PositionByte { get; set; }
        int PositionPercent { get; set; }
        float PositionSecond { get; set; }
        bool SourceBufferActive { get; set; }
        string SourceBufferAuthor { get; set; }
        int SourceBufferBytes { get; }
        string SourceBufferCategory { get; set; }
        string SourceBufferComments { get; set; }
        string SourceBufferCopyright { get; set; }
        int SourceBufferCount { get; }
        DateTime SourceBufferCreationDate { get; set; }
        int SourceBufferHandle { get; set; }
        string SourceBufferKeywords { get; set; }
        StdVCL.IStrings SourceBufferList { get; }
        int SourceBufferMemoryPointer { get; }
        string SourceBufferName { get; set; }
        string SourceBufferSubject { get; set; }
        string SourceFileName { get; set; }
        int SourceFormatAvgBytesPerSec { get; }
        int SourceFormatBitsPerSample { get; }
        int SourceFormatBlockAlign { get; }
        int SourceFormatBytes { get; }
        int SourceFormatChannels { get; }
        TxWAVFORMATS SourceFormatID { get; }
        string SourceFormatName { get; }
        int SourceFormatSamplesPerSec { get; }
        float SourceFormatSeconds { get; }
        int SourceFormatTag { get; }
        int SourceMaxSize { get; set; }
        bool SourceValid { get; }
        TxDevEnv TeleScopeDevEnv { get; set; }
        bool TeleScopeEvents { get; set; }
        int TeleScopeHeight { get; set; }
        int TeleScopeLeft { get; set; }
        bool TeleScopeLogActive { get; set; }
        int TeleScopeLogCount { get; set; }
        StdVCL.IStrings TeleScopeLogLines { get; set; }
        bool TeleScopeLogTimeStamp { get; set; }
        bool TeleScopeStayOnTop { get; set; }
        int TeleScopeTop { get; set; }
        bool TeleScopeVisible { get; set; }
        int TeleScopeWidth { get; set; }
        TxWindowState TeleScopeWindowState { get; set; }
        bool TimerEnabled { get; set; }
        uint TimerInterval { get; set; }
        bool Visible { get; set; }
        int VisibleDockClientCount { get; }
        bool VolumeDefault { get; set; }
        bool VolumeEnabled { get; set; }
        int VolumePosition { get; set; }
        bool VolumeReset { get; set; }
        bool AboutLogProperties(string title, string parentProp, string indent);
        void DesignerUpdate();
        bool DeviceLogProperties(string title, string parentProp, string indent);
        int DrawTextBiDiModeFlagsReadingOnly();
        bool ErrorLogProperties(string title, string parentProp, string indent);
        bool FillErrorStrings(bool bWarning, int lSetError);
        void InitCtrl(int iControlType, string sBitMap, string sControlName);
        void InitiateAction();
        bool IsRightToLeft();
        bool LogProperties(string title, string parentProp, string indent);
        bool PopupLogProperties(string title, string parentProp, string indent);
        bool PositionLogProperties(string title, string parentProp, string indent);
        bool SourceBufferCreateBuffer(int size);
        bool SourceBufferDeleteAfter(float position);
        bool SourceBufferDeleteBefore(float position);
        bool SourceBufferFreeBuffer();
        bool SourceBufferLoadFromBuffer(string sHandle);
        bool SourceBufferLoadFromFile(string sFileName);
        bool SourceBufferLogProperties(string title, string parentProp, string indent);
        bool SourceBufferSaveToFile(string sFileName);
        bool SourceFormatLogProperties(string title, string parentProp, string indent);
        bool SourceLogProperties(string title, string parentProp, string indent);
        string StringWAVEERR(int iValue);
        bool TeleScopeLogAdd(bool time, string newStr);
        bool TeleScopeLogClear();
        bool TeleScopeLogCopy();
        bool TeleScopeLogLogProperties(string title, string parentProp, string indent);
        bool TeleScopeLogPrint();
        bool TeleScopeLogProperties(string title, string parentProp, string indent);
        bool TeleScopeLogUpdate(string newStr);
        bool TimerLogProperties(string title, string parentProp, string indent);
        bool UseRightToLeftReading();
        bool UseRightToLeftScrollBar();
        bool VolumeLogProperties(string title, string parentProp, string indent);
    }

    public partial class etLine
    {
        public bool CallCallerIDEventFilter { get; set; }
        public string AboutCompany { get; set; }
        public string AboutLevel { get; set; }
        public string AboutLines { get; set; }
        public bool AboutLoadSerialNumber { get; set; }
        public string AboutName { get; set; }
        public string AboutSerialNumber { get; set; }
        public string AboutUser { get; set; }
        public string AboutVersion { get; set; }
        /// <summary>
        /// Unlike the real control, where these address capabilities are read-only values supplied
        /// by the opened TAPI line, here they can be assigned and simply return whatever was last
        /// set, 0 until then.
        /// </summary>
        public int AddressCapabilitiesBusyModes { get; set; }
        public int AddressCapabilitiesCalledIDFlags { get; set; }
        public int AddressCapabilitiesCallerIDFlags { get; set; }
        public int AddressCapabilitiesCallFeatures { get; set; }
        public int AddressCapabilitiesCallFeatures2 { get; set; }
        public int AddressCapabilitiesCallInfoStates { get; set; }
        public int AddressCapabilitiesCallStates { get; set; }
        public int AddressCapabilitiesConnectedIDFlags { get; set; }
        public int AddressCapabilitiesDevSpecific { get; set; }
        public int AddressCapabilitiesDevSpecificSize { get; set; }
        public int AddressCapabilitiesDialToneModes { get; set; }
        public int AddressCapabilitiesDisconnectModes { get; set; }
        public int AddressCapabilitiesFlags { get; set; }
        public int AddressCapabilitiesMaxNumActiveCalls { get; set; }
        public int AddressCapabilitiesMaxNumConference { get; set; }
        public int AddressCapabilitiesMaxNumOnHoldCalls { get; set; }
        public int AddressCapabilitiesMaxNumOnHoldPendingCalls { get; set; }
        public int AddressCapabilitiesRedirectingIDFlags { get; set; }
        public int AddressCapabilitiesRedirectionIDFlags { get; set; }
        public int AddressCapabilitiesSpecialInfo { get; set; }
        public int AddressCapabilitiesStates { get; set; }
        /// <summary>
        /// The address counts and status values below are read-only on the real control, which
        /// takes them from the line. Here they are stored values: 0, or null for AddressList, until
        /// something assigns them.
        /// </summary>
        public int AddressCount { get; set; }
        public int AddressFeatures { get; set; }
        public bool AddressForwardActive { get; set; }
        public string AddressForwardCaller { get; set; }
        public int AddressForwardConsultCall { get; set; }
        public int AddressForwardMode { get; set; }
        public int AddressForwardNumEntries { get; set; }
        public int AddressForwardParametersAddressID { get; set; }
        public int AddressForwardParametersBearerMode { get; set; }
        public bool AddressForwardParametersDefaults { get; set; }
        public int AddressForwardParametersFlags { get; set; }
        public int AddressForwardParametersMediaMode { get; set; }
        public int AddressForwardParametersNoAnswerTimeout { get; set; }
        public string AddressForwardPhoneNumber { get; set; }
        public int AddressID { get; set; }
        public StdVCL.IStrings AddressList { get; set; }
        public int AddressNumActiveCalls { get; set; }
        public int AddressNumInUse { get; set; }
        public int AddressNumOnHoldCalls { get; set; }
        public int AddressNumOnHoldPendCalls { get; set; }
        public int AddressNumRingsNoAnswer { get; set; }
        public bool CallCalledIDEventFilter { get; set; }
        public bool CallCalledIDFormatName { get; set; }
        public string CallCalledIDMaskNumber { get; set; }
        public bool CallConnectedIDEventFilter { get; set; }
        public int CallFeatures { get; set; }
        public int CallFeatures2 { get; set; }
        /// <summary>
        /// The conference and transfer counts, handles and lists are stored values in this stub.
        /// They stay 0 or null unless assigned, rather than being reported by the line as they are
        /// on the real control.
        /// </summary>
        public int ConferenceConsultCall { get; set; }
        public int ConferenceCount { get; set; }
        public int ConferenceHandle { get; set; }
        public StdVCL.IStrings ConferenceList { get; set; }
        public string ConferencePhoneNumber { get; set; }
        public int ConferencePrimaryCall { get; set; }
        public short Cursor { get; set; }
        public int DeviceCapabilitiesDevSpecific { get; set; }
        public bool DoubleBuffered { get; set; }
        public bool EnabledControl { get; set; }
        public bool PopupOnAddressForward { get; set; }
        public bool PopupOnBusy { get; set; }
        public bool PopupOnCallBegin { get; set; }
        public bool PopupOnCalledID { get; set; }
        public bool PopupOnCallEnd { get; set; }
        public bool PopupOnCallerID { get; set; }
        public bool PopupOnCallInfo { get; set; }
        public bool PopupOnCallMediaModeChange { get; set; }
        public bool PopupOnCallOwnerChange { get; set; }
        public bool PopupOnCallState { get; set; }
        public bool PopupOnConferenced { get; set; }
        public bool PopupOnConnected { get; set; }
        public bool PopupOnConnectedID { get; set; }
        public bool PopupOnDevSpecific { get; set; }
        public bool PopupOnDevSpecificFeature { get; set; }
        public bool PopupOnDialing { get; set; }
        public bool PopupOnDialtone { get; set; }
        public bool PopupOnDigitReceived { get; set; }
        public bool PopupOnDigitsGathered { get; set; }
        public bool PopupOnDigitsSent { get; set; }
        public bool PopupOnDisconnected { get; set; }
        public bool PopupOnError { get; set; }
        public bool PopupOnHold { get; set; }
        public bool PopupOnHoldPendingConference { get; set; }
        public bool PopupOnHoldPendingTransfer { get; set; }
        public bool PopupOnIdle { get; set; }
        public bool PopupOnMessageOff { get; set; }
        public bool PopupOnMessageOn { get; set; }
        public bool PopupOnOffering { get; set; }
        public bool PopupOnProceeding { get; set; }
        public bool PopupOnRedirectingID { get; set; }
        public bool PopupOnRedirectionID { get; set; }
        public bool PopupOnRing { get; set; }
        public bool PopupOnRingBack { get; set; }
        public bool PopupOnSilence { get; set; }
        public bool PopupOnSpecialInfo { get; set; }
        public bool PopupOnTAPIMessage { get; set; }
        public bool PopupOnTAPIReply { get; set; }
        public bool PopupOnToneSent { get; set; }
        /// <summary>
        /// The TAPI and extension versions, extension IDs and service provider name are read-only
        /// results of version negotiation on the real control. In this stub they are stored values
        /// that stay 0 or null unless assigned.
        /// </summary>
        public int TAPIExtensionHighVersion { get; set; }
        public int TAPIExtensionID0 { get; set; }
        public int TAPIExtensionID1 { get; set; }
        public int TAPIExtensionID2 { get; set; }
        public int TAPIExtensionID3 { get; set; }
        public int TAPIExtensionLowVersion { get; set; }
        public int TAPIExtensionVersion { get; set; }
        public int TAPIHighVersion { get; set; }
        public int TAPILowVersion { get; set; }
        public string TAPITSP { get; set; }
        public int TAPIVersion { get; set; }
        public TxDevEnv TeleScopeDevEnv { get; set; }
        public bool TeleScopeEvents { get; set; }
        public int TeleScopeHeight { get; set; }
        public int TeleScopeLeft { get; set; }
        public bool TeleScopeLogActive { get; set; }
        public bool TeleScopeLogTimeStamp { get; set; }
        public bool TeleScopeStayOnTop { get; set; }
        public int TeleScopeTop { get; set; }
        public bool TeleScopeVisible { get; set; }
        public int TeleScopeWidth { get; set; }
        public TxWindowState TeleScopeWindowState { get; set; }
        /// <summary>
        /// The terminal values other than TerminalActiveModes and TerminalID are read-only on the
        /// real control. Here they are settable stored values that default to 0 or null.
        /// </summary>
        public int TerminalActiveModes { get; set; }
        public int TerminalAvailableModes { get; set; }
        public int TerminalCount { get; set; }
        public int TerminalDevice { get; set; }
        public int TerminalID { get; set; }
        public StdVCL.IStrings TerminalList { get; set; }
        public string TerminalName { get; set; }
        public int TerminalSharing { get; set; }
        public int TransferConsultCall { get; set; }
        public bool TransferParametersDefaults { get; set; }
        public int TransferParametersFlags { get; set; }
        public int TransferParametersMediaMode { get; set; }
        public int TransferParametersNoAnswerTimeout { get; set; }
        public string TransferPhoneNumber { get; set; }
        public int TransferPrimaryCall { get; set; }
        public int TransferThreeWayCall { get; set; }
        public bool Visible { get; set; }
        public int VisibleDockClientCount { get; set; }
        /// <summary>
        /// WavePlayAvailable and WaveRecordAvailable default to false, and the wave IDs to 0, until
        /// assigned. On the real control they are read-only values reported for the line's wave
        /// devices.
        /// </summary>
        public bool WavePlayAvailable { get; set; }
        public string WavePlayDeviceClass { get; set; }
        public int WavePlayID { get; set; }
        public bool WaveRecordAvailable { get; set; }
        public string WaveRecordDeviceClass { get; set; }
        public int WaveRecordID { get; set; }
    }

    public partial class etPlay
    {
        public string AboutCompany { get; set; }
        public string AboutLevel { get; set; }
        public string AboutLines { get; set; }
        public bool AboutLoadSerialNumber { get; set; }
        public string AboutName { get; set; }
        public string AboutSerialNumber { get; set; }
        public string AboutUser { get; set; }
        public string AboutVersion { get; set; }
        public short Cursor { get; set; }
        public bool DeviceCODECsEnabled { get; set; }
        public int DeviceDelay { get; set; }
        public bool DeviceLoop { get; set; }
        public bool DevicePause { get; set; }
        public int DeviceTimeout { get; set; }
        public bool DeviceWait { get; set; }
        public bool DoubleBuffered { get; set; }
        public bool Enabled { get; set; }
        public bool EnabledControl { get; set; }
        public bool PopupOnDone { get; set; }
        public bool PopupOnError { get; set; }
        public bool PopupOnLoaded { get; set; }
        public bool PopupOnLoop { get; set; }
        public bool PopupOnTimer { get; set; }
        public bool PopupOnWarning { get; set; }
        public string SourceBufferAuthor { get; set; }
        public string SourceBufferCategory { get; set; }
        public string SourceBufferComments { get; set; }
        public string SourceBufferCopyright { get; set; }
        public DateTime SourceBufferCreationDate { get; set; }
        public string SourceBufferKeywords { get; set; }
        public string SourceBufferSubject { get; set; }
        public int SourceMaxSize { get; set; }
        public TxDevEnv TeleScopeDevEnv { get; set; }
        public bool TeleScopeEvents { get; set; }
        public int TeleScopeHeight { get; set; }
        public int TeleScopeLeft { get; set; }
        public bool TeleScopeLogActive { get; set; }
        public bool TeleScopeLogTimeStamp { get; set; }
        public bool TeleScopeStayOnTop { get; set; }
        public int TeleScopeTop { get; set; }
        public bool TeleScopeVisible { get; set; }
        public int TeleScopeWidth { get; set; }
        public TxWindowState TeleScopeWindowState { get; set; }
        public bool Visible { get; set; }
        public int VisibleDockClientCount { get; set; }
        public bool VolumeDefault { get; set; }
        public bool VolumeEnabled { get; set; }
        public int VolumePosition { get; set; }
        public bool VolumeReset { get; set; }
    }

    /// <summary>The line events the stand-in raises, as a sink receives them (see etLine.Advise).</summary>
    public interface IetLineEvents
    {
        void OnCallBegin(int call);
        void OnOffering(int call);
        void OnRing(int call, int ringCount);
        void OnCallerID(int call, string number, string name);
        void OnConnected(int call);
        void OnDisconnected(int call);
        void OnIdle(int call);
        void OnCallEnd(int call);
    }

    public delegate void IetLineEvents_OnAddressForwardEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnAddressStateEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnBusyEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnCallBeginEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnCallBeginEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnCallBeginEventHandler(object sender, IetLineEvents_OnCallBeginEvent e);

    public class IetLineEvents_OnCallEndEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnCallEndEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnCallEndEventHandler(object sender, IetLineEvents_OnCallEndEvent e);

    public delegate void IetLineEvents_OnCallInfoEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnCallMediaModeChangeEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnCallOwnerChangeEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnCallStateEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnCalledIDEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnCallerIDEvent : EventArgs
    {
        public int call;
        public string number;
        public string name;
        public IetLineEvents_OnCallerIDEvent(int call, string number, string name)
        {
            this.call = call;
            this.number = number;
            this.name = name;
        }
    }

    public delegate void IetLineEvents_OnCallerIDEventHandler(object sender, IetLineEvents_OnCallerIDEvent e);

    public delegate void IetLineEvents_OnConferencedEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnConnectedEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnConnectedEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnConnectedEventHandler(object sender, IetLineEvents_OnConnectedEvent e);

    public delegate void IetLineEvents_OnConnectedIDEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDevSpecificEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDevSpecificFeatureEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDialingEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDialtoneEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDigitReceivedEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDigitsGatheredEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnDigitsSentEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnDisconnectedEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnDisconnectedEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnDisconnectedEventHandler(object sender, IetLineEvents_OnDisconnectedEvent e);

    public delegate void IetLineEvents_OnHoldEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnHoldPendingConferenceEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnHoldPendingTransferEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnIdleEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnIdleEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnIdleEventHandler(object sender, IetLineEvents_OnIdleEvent e);

    public delegate void IetLineEvents_OnLineStateEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnLogEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnOfferingEvent : EventArgs
    {
        public int call;
        public IetLineEvents_OnOfferingEvent(int call)
        {
            this.call = call;
        }
    }

    public delegate void IetLineEvents_OnOfferingEventHandler(object sender, IetLineEvents_OnOfferingEvent e);

    public delegate void IetLineEvents_OnProceedingEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnRedirectingIDEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnRedirectionIDEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnRingBackEventHandler(object sender, EventArgs e);
    public class IetLineEvents_OnRingEvent : EventArgs
    {
        public int call;
        public int ringCount;
        public IetLineEvents_OnRingEvent(int call, int ringCount)
        {
            this.call = call;
            this.ringCount = ringCount;
        }
    }

    public delegate void IetLineEvents_OnRingEventHandler(object sender, IetLineEvents_OnRingEvent e);

    public delegate void IetLineEvents_OnSilenceEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnSpecialInfoEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnTAPIMessageEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnTAPIReplyEventHandler(object sender, EventArgs e);
    public delegate void IetLineEvents_OnToneSentEventHandler(object sender, EventArgs e);

    /// <summary>The wave player's events, as a sink receives them (see etPlay.Advise).</summary>
    public interface IetPlayEvents
    {
        void OnDone();
        void OnError();
        void OnLoaded();
        void OnLoop();
        void OnTimer();
        void OnWarning(int warningNumber, string warningText);
        void OnLog(string line);
    }
}
