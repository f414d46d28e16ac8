Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Owns up to three handles to one HID: m_iHIDHandle has no read or write access and is used for
''' attributes, buffer counts and Feature reports. The other two are a read handle opened for
''' overlapped IO and a plain write handle. The class does not implement IDisposable, so callers
''' must call Dispose themselves.
''' </summary>
Public Class clsUSBHIDCardSwipe

    Private m_hDeviceNotificationHandle As IntPtr
    Private m_bExclusiveAccess As Boolean
    ' True if exclusive IO access is requested

    Private m_iHIDHandle As Integer
    ' Handle to the HID
    Private m_szHIDUsage As String
    ' Top-level collection Usage ID
    Private m_bDeviceDetected As Boolean
    ' Set in FindTheHID, True if the device is detected
    Private m_szDevicePathName As String
    ' A string containing the DevicePath

    Private m_objHID As New clsHID
    ' For interaction with the HID class
    Private m_iReadHandle As Integer
    ' A handle to use in reading to the device
    Private m_iWriteHandle As Integer
    ' A handle to use in writing to the device


    Public Event DeviceDetected()

    ''' <summary>
    ''' Both IDs are compared in FindTheHid. Changing them takes effect only on a search that runs
    ''' after the change.
    ''' </summary>
    Private m_sVendorID As Short = &H801&
    Public Property VendorID() As Short
        Get
            Return m_sVendorID
        End Get
        Set(ByVal value As Short)
            m_sVendorID = value
        End Set
    End Property

    Private m_sProductID As Short = &H2&
    Public Property ProductID() As Short
        Get
            Return m_sProductID
        End Get
        Set(ByVal value As Short)
            m_sProductID = value
        End Set
    End Property

    Private m_objDeviceManagement As New clsDeviceManagement
    ' For device management 

    Private m_objFormHandle As IntPtr
    ' For form handle 
    Public Property FormHandle() As IntPtr
        Get
            Return m_objFormHandle
        End Get
        Set(ByVal value As IntPtr)
            m_objFormHandle = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the transfer type for both the Output write and the Input read in
    ''' ExchangeInputAndOutputReports.
    ''' </summary>
    Private m_bUseControlTransfersOnly As Boolean = False 'TRUE To use control transfers instead of interrupt transfers.

    ''' <summary>
    ''' Holds hex lines after a Feature read, and the decoded card text after an Input read. It is
    ''' also cleared after every successful Output write.
    ''' </summary>
    Private m_szBytesReceived As String = ""

    ''' <summary>
    ''' True routes each pass to Input/Output reports; False routes it to Feature reports.
    ''' </summary>
    Private m_bInputOutput As Boolean = True
    ''' <summary>
    ''' When set, both data bytes advance on every pass of ReadAndWriteToDevice, before they are
    ''' written.
    ''' </summary>
    Private m_bAutoincrement As Boolean = True
    Private m_byte0 As Byte = 0
    ''' <summary>
    ''' Starts at 128, so the first pass writes m_byte0 = 1 and m_byte1 = 129.
    ''' </summary>
    Private m_byte1 As Byte = &H80

    Public ReadOnly Property IncomingText() As String
        Get
            Return m_szBytesReceived
        End Get
    End Property

    Public Event Message(ByVal szMessage As String)

    Public Event Incoming(ByVal szIncoming As String)

    Public Event ReadAndWriteToDeviceComplete()


    ''' <summary>
    ''' Passed as NumberOfInputBuffers, so it counts reports the driver may queue, not bytes.
    ''' </summary>
    Private m_iInputReportBufferSize As Integer = 2048
    '
    Private m_iFeatureReportByteLength As Integer = 0
    ''' <summary>
    ''' Stays 0 until FindTheHid detects the device.
    ''' </summary>
    Public ReadOnly Property FeatureReportByteLength() As Integer
        Get
            Return Me.m_iFeatureReportByteLength
        End Get

    End Property

    Private m_iInputReportByteLength As Integer = 0
    ''' <summary>
    ''' Stays 0 until FindTheHid detects the device.
    ''' </summary>
    Public ReadOnly Property InputReportByteLength() As Integer
        Get
            Return Me.m_iInputReportByteLength
        End Get

    End Property

    ''' <summary>
    ''' The handle opened without read or write access. It is meaningful only after a successful
    ''' FindTheHid.
    ''' </summary>
    Public ReadOnly Property Handle() As Integer
        Get
            Return Me.m_iHIDHandle
        End Get

    End Property


    ' For USB HID card swipe reader in POS etc devices check
    '   Feature report size: 6
    '   Input report size: 1
    '   FindTheHID() returns True if succeeds in detecting the device.
    '   False in all other cases including if the device is already in use.

    Public Function FindTheHid() As Boolean


        'FindTheHID returns True if it finds the specified device, False otherwise.

        Dim bLastDevice As Boolean
        ' This gives 128 path slots. The search loop ends at UBound(DevicePathName) + 1, so it
        ' walks the array as bounded after FindDeviceFromGuid fills it, and stops early only on a
        ' match.
        Dim DevicePathName(127) As String
        Dim Result As Boolean
        Dim sa1 As modFileIOApiDeclarations.SECURITY_ATTRIBUTES
        Dim sMemberDevicePath As String
        Dim humanInterfaceDeviceClassGUID As System.Guid

        Try

            ' HidD_GetHidGuid overwrites this value; Empty only marks it as not yet filled.
            humanInterfaceDeviceClassGUID = System.Guid.Empty
            bLastDevice = False
            m_bDeviceDetected = False
            ' Set True in this procedure if the device is detected
            sa1.lpSecurityDescriptor = 0
            ' None
            sa1.bInheritHandle = True
            ' The structure length must be set before sa1 is passed to CreateFile. sa1 is reused
            ' for the read and write handles later; bInheritHandle True lets child processes
            ' inherit those handles.
            sa1.nLength = Len(sa1)


            ' ***
            ' API function: HidD_GetHidGuid

            ' Purpose: Get the GUID for all system HIDs.

            ' Accepts: A System.Guid object to hold the GUID.

            ' Remarks: Requires Windows 98 or later.

            ' Returns: Nothing. On return, the System.Guid object contains the GUID.

            ' ***
            modHID.HidD_GetHidGuid(humanInterfaceDeviceClassGUID)
            ' sMemberDevicePath holds the GUID text here only for the message below.
            sMemberDevicePath = humanInterfaceDeviceClassGUID.ToString
            RaiseEvent Message("  GUID for system HIDs: " & sMemberDevicePath)

            ' Fill an array with the device path names of all attached HIDs.
            Result = m_objDeviceManagement.FindDeviceFromGuid(humanInterfaceDeviceClassGUID, DevicePathName)

            ' If there is at least one HID, attempt to read the Vendor ID and Product ID
            ' of each device until there is a match or all devices have been examined.

            If Result Then

                Dim MemberIndex As Integer = 0

                Do

                    ' ***
                    ' API function: CreateFile

                    ' Purpose: Retrieves a handle to a device.

                    ' Accepts:
                    '   A device path name returned by SetupDiGetDeviceInterfaceDetail
                    '   The type of access requested (read/write).
                    '   FILE_SHARE attributes to allow other processes to access the device while this handle is open.
                    '   A Security structure or IntPtr.Zero. 
                    '   A creation disposition value. Use OPEN_EXISTING for devices.
                    '   Flags and attributes for files. Not used for devices.
                    '   Handle to a template file. Not used.

                    ' Returns: a handle without read or write access.
                    ' This enables obtaining informtion about all HIDs, even system
                    ' keyboards and mice. 
                    ' Separate handles are used for reading and writing.

                    ' ***
                    m_iHIDHandle = CreateFile(DevicePathName(MemberIndex), 0, FILE_SHARE_READ Or FILE_SHARE_WRITE, sa1, OPEN_EXISTING, 0, 0)
                    RaiseEvent Message("  Returned handle: " & Hex(m_iHIDHandle) & "h")

                    ' Did we get a good handle?
                    If Not (m_iHIDHandle = INVALID_HANDLE_VALUE) Then

                        ' ***
                        ' API procedure: HidD_GetAttributes

                        ' Purpose: gets a HIDD_ATTRIBUTES structure containing
                        ' the Vendor ID, Product ID, and Product Version Number.
                        ' Use this to find out if the device is the one we're looking for.

                        ' Accepts: 
                        '   The handle returned by CreateFile.
                        '   A pointer to receive the attributes.

                        ' Returns: True on success, False on failure.

                        ' ***

                        ' Preparation: set Size property of Attributes structure.
                        m_objHID.DeviceAttributes.Size = Marshal.SizeOf(m_objHID.DeviceAttributes)

                        ' Get the Attributes structure
                        Result = modHID.HidD_GetAttributes _
                            (m_iHIDHandle, m_objHID.DeviceAttributes)

                        If Result Then
                            RaiseEvent Message("  HIDD_ATTRIBUTES structure filled without error.")
                            RaiseEvent Message("  Structure size: " & CStr(m_objHID.DeviceAttributes.Size))
                            RaiseEvent Message("  Vendor ID: " & m_objHID.DeviceAttributes.VendorID.ToString())
                            RaiseEvent Message("  Product ID: " & m_objHID.DeviceAttributes.ProductID.ToString())
                            RaiseEvent Message("  Version Number: " & m_objHID.DeviceAttributes.VersionNumber.ToString())

                            ' Find out if the device matches the one we're looking for.

                            If (m_objHID.DeviceAttributes.VendorID = m_sVendorID) And (m_objHID.DeviceAttributes.ProductID = m_sProductID) Then

                                ' Device is detected
                                RaiseEvent Message("  My device detected")

                                ' Setting this ends the search loop. The matched handle is
                                ' deliberately left open and is used for capabilities, buffer
                                ' counts and Feature reports.
                                m_bDeviceDetected = True

                                ' Save the DevicePathName for OnDeviceChange().
                                m_szDevicePathName = DevicePathName(MemberIndex)

                            Else
                                'They didn't match.

                                ' Close the device to free up the handle
                                m_bDeviceDetected = False
                                ' The field keeps this closed handle value until the next
                                ' CreateFile overwrites it.
                                Result = modFileIOApiDeclarations.CloseHandle(m_iHIDHandle)
                            End If

                        Else
                            ' Couldn't set the Attributes structure, so close the device.

                            RaiseEvent Message("  Error in filling HIDD_ATTRIBUTES structure.")
                            m_bDeviceDetected = False
                            Result = modFileIOApiDeclarations.CloseHandle(m_iHIDHandle)

                        End If
                    End If

                    ' Keep looking until we find the device or there are no devices left to examine.

                    MemberIndex = MemberIndex + 1

                Loop Until ((m_bDeviceDetected) Or (MemberIndex = UBound(DevicePathName) + 1))
            End If

            ' Notices are registered before the capabilities are read, and both use the same
            ' attribute handle.
            If m_bDeviceDetected Then

                ' The requested device is attached.

                ' ***
                ' For a detected device, register for device notifications.
                ' ***

                Dim Result2 As Boolean

                ' Requires FormHandle to be set beforehand, since the notices go to that window.
                ' The notification handle stored here is the one Dispose later passes to
                ' StopReceivingDeviceNotifications.
                Result2 = m_objDeviceManagement.RegisterForDeviceNotifications(m_szDevicePathName, m_objFormHandle, humanInterfaceDeviceClassGUID, m_hDeviceNotificationHandle)
                RaiseEvent Message("RegisterForDeviceNotifications = " & CStr(Result2))


                ' ***
                ' Get the Capabilities structure for the device.
                ' ***

                ' ***
                ' API function: HidP_GetCaps

                ' Purpose: 	get a HIDP_CAPS structure for a device.

                ' Accepts: 
                '   An opaque pointer returned by HidD_GetPreparsedData
                '   A pointer to a HIDP_CAPS structure.

                ' Returns: True on success, False on failure.
                ' ***


                m_objHID.Capabilities = m_objHID.GetDeviceCapabilities(m_iHIDHandle)

                RaiseEvent Message("    Capabilities:")
                RaiseEvent Message("        InputReportByteLength: " & m_objHID.Capabilities.InputReportByteLength.ToString())
                RaiseEvent Message("        FeatureReportByteLength: " & m_objHID.Capabilities.FeatureReportByteLength.ToString())


                ' These copies back the public properties, so they change only when a device is
                ' found.
                m_iFeatureReportByteLength = m_objHID.Capabilities.FeatureReportByteLength
                m_iInputReportByteLength = m_objHID.Capabilities.InputReportByteLength

                ' The read and write handles are opened only when notification registration
                ' succeeded. Otherwise they keep whatever values they held, while the capability
                ' lengths above are still updated.
                If Result2 Then
                    ' ***
                    '  Get the HID's top-level Collection Usage
                    ' ***

                    m_szHIDUsage = m_objHID.GetHIDUsage(m_objHID.Capabilities)
                    ' Get the size of the Input buffers
                    Call GetInputReportBufferSize()

                    ' ***
                    ' Get handles to use in requesting Input and Output reports.
                    ' ***

                    m_iReadHandle = CreateFile _
                        (m_szDevicePathName, GENERIC_READ, FILE_SHARE_READ Or FILE_SHARE_WRITE, sa1, OPEN_EXISTING, FILE_FLAG_OVERLAPPED, 0)

                    RaiseEvent Message("  Returned Read handle: " & Hex(m_iReadHandle) & "h")

                    ' Is an error message returned?

                    If (m_iReadHandle = INVALID_HANDLE_VALUE) Then

                        ' The expected failure code is 5:
                        ' Access denied.

                        ' Set a flag to use the correct API calls for exclusive access devices.
                        m_bExclusiveAccess = True

                        ' ***
                        ' The problem: The device is a system keyboard or mouse.
                        ' ***

                        ' ***
                        ' Windows 2000 takes exclusive control of Input and Output reports for the keyboard
                        ' and mouse. Applications can get Feature reports but not Input or Output reports.
                        RaiseEvent Message("The device is a system " & m_szHIDUsage & ".")
                        RaiseEvent Message("Windows 2000 and Windows XP obtain exclusive access to Input and Output reports for this devices.")
                        RaiseEvent Message("Applications can access Feature reports only.")

                    Else

                        ' ***
                        ' Get the Write handle
                        ' ***

                        m_iWriteHandle = CreateFile(m_szDevicePathName, GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, sa1, OPEN_EXISTING, 0, 0)

                        RaiseEvent Message("  Returned Write handle: " & Hex(m_iWriteHandle) & "h")

                        ' ***
                        ' Flush any waiting reports. 
                        ' This is necessary because reports are buffered, even when there's no
                        ' ReadFile request pending.
                        ' ***

                        ' ***
                        ' API procedure: FlushQueue

                        ' Purpose: flush any reports sent by the device prior to the application
                        ' starting. Flushing prevents reading old reports.

                        ' Accepts: the read handle.

                        ' ***

                        m_objHID.FlushQueue(m_iReadHandle)

                    End If

                End If

            Else

                ' ***
                ' The device is not attached to the system.
                ' ***

                RaiseEvent Message("Device not found.")


            End If

            ' DeviceDetected is raised only after the handles and capabilities are set up.
            ' Handlers can therefore rely on InputReportByteLength and FeatureReportByteLength
            ' being filled.
            If m_bDeviceDetected Then RaiseEvent DeviceDetected()

            ' The Catch path returns nothing explicitly, so the function returns False after
            ' raising the exception message.
            Return m_bDeviceDetected

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Function


    ''' <summary>
    ''' Queries the driver's input buffer count on the attribute handle. SetInputReportBufferSize
    ''' calls it again after changing the count.
    ''' </summary>
    Private Sub GetInputReportBufferSize()

        Try

            'Get current value for NumberOfInputBuffers. The default is 32.
            'The HID client and the HID minidriver can use NumberOfInputBuffers.
            'the HID class sets the initial value to 32 inputReports.
            '(See setNumInputBuffers in the DDK).

            ' Note: More input reports = more memory consumed by the HID class
            ' to store the input reports.
            Dim NumberOfInputBuffers As Integer
            m_objHID.GetNumberOfInputBuffers(m_iHIDHandle, NumberOfInputBuffers)

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Runs one full test pass: it finds the device if needed, sets the input buffer count, then
    ''' exchanges either Input/Output or Feature reports. ReadAndWriteToDeviceComplete is raised
    ''' after the Try block, so it fires even when an exception was caught.
    ''' </summary>
    Public Sub ReadAndWriteToDevice()

        ' Determine which HID to find
        ' and communicate with it by writing and reading HID reports.


        RaiseEvent Message("")
        RaiseEvent Message("***** HID Test Report *****")
        ' Date and time are concatenated as strings, so their format follows the current culture.
        RaiseEvent Message(Today & ": " & TimeOfDay)

        Try

            ' Find a device which matches the Vendor ID and Product ID.

            If Not m_bDeviceDetected Then

                ' FindTheHid also sets m_bDeviceDetected itself. When an exception is caught it
                ' returns False, so the field is cleared here as well.
                m_bDeviceDetected = FindTheHid()

            End If


            ' The INF file must list the GUID for HID.
            ' REFERENCE:  Microsoft Windows 98 Driver Development Kit (DDK)
            ' "Requesting ownership of a ClassGuid":

            ' "To gain ownership of a device setup class or device interface class, 
            '  a hardware vendor must include a specific GUID value in the [Version] 
            '  section. The system reserves two GUID values, 
            ' “{4D36E97D-E325-11CE-BFC1-08002BE10318}” and “{4D36E978-E325-11CE-BFC1-08002BE10318},” 
            '  for setup classes. Hardware vendors should supply owner GUID values 
            '  in the form “{00000000-0000-0000-0000-00000000000n}” 
            '  where n>=1 and n<=FFFFFFFFFFFF"


            If m_bDeviceDetected Then


                ' Autoincrement data in output reports

                If m_bAutoincrement Then
                    ' Each byte wraps from 255 back to 0 instead of overflowing, which would throw
                    ' for Byte under checked arithmetic. For example, 255 becomes 0.
                    If m_byte0 < 255 Then
                        m_byte0 = m_byte0 + 1
                    Else
                        m_byte0 = 0
                    End If
                    If m_byte1 < 255 Then
                        m_byte1 = m_byte1 + 1
                    Else
                        m_byte1 = 0
                    End If
                End If

                ' Set the size of the input report buffer.

                ' From Raymond Chen:
                ' In general, larger buffers are good. It's generally a good idea to have at
                ' least three input reports in flight at any given time:

                ' one report being processed by your application,
                ' one report in the process of being queued by the driver up to your application,
                ' one report which the user has just performed which will shortly be received by the driver.

                ' More may be desirable depending on your workload;
                ' if you tend to have long periods where you get behind
                ' (say, because your updates cause so much flicker), then you will want more.

                ' The default size of the Input buffer is 32 reports. This is short! It means that
                ' you can only get 32 reports behind before you run out of space to hold the input.

                SetInputReportBufferSize()

                If m_bInputOutput Then

                    ' Write and read reports from Input and/or Output reports.
                    ExchangeInputAndOutputReports()

                Else

                    ' Write and read reports from Feature reports.
                    ' Note: Check for feature report support before calling.
                    ExchangeFeatureReports()

                End If

            End If

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

        RaiseEvent ReadAndWriteToDeviceComplete()

    End Sub

    ''' <summary>
    ''' Writes and reads Feature reports through m_iHIDHandle. That is the only route left for
    ''' devices whose read handle failed to open.
    ''' </summary>
    Private Sub ExchangeFeatureReports()

        ' ***
        ' Exchanges Feature reports with the attached device.

        ' Assumes: 
        '   the device has been detected,
        '   the handles have been created, 
        '   and the device has a Feature report.

        ' ***

        Dim iIndex As Integer
        Dim szBytes As String
        Dim Result As Boolean

        Dim OutFeatureReportBuffer() As Byte = Nothing
        Dim ReadValues() As Byte = Nothing


        Try

            Dim InFeatureReport As New clsHID.InFeatureReport

            Dim OutFeatureReport As New clsHID.OutFeatureReport

            If m_objHID.Capabilities.FeatureReportByteLength > 0 Then

                ' ***
                ' Get a Feature report.
                ' ***

                ' ***
                '    Note: new data is always assigned to the Output report buffer
                ' before the buffer is written to the device. This is because the
                ' host may change values in the buffer, for example, to record timeouts
                ' or to report errors detected by transfer functions.
                ' ***

                ' ***
                '  The first byte is the report number.
                ' ***
                ReDim OutFeatureReportBuffer(m_objHID.Capabilities.FeatureReportByteLength - 1)
                ' Report ID 0 is used for devices without numbered reports.
                OutFeatureReportBuffer(0) = 0

                ' Place data in the Output report buffer.

                OutFeatureReportBuffer(1) = m_byte0
                ' The second data byte is written only when the report is at least three bytes
                ' long.
                If UBound(OutFeatureReportBuffer) > 1 Then OutFeatureReportBuffer(2) = m_byte1


                ' ***
                '  To write to a Feature report:
                '
                ' Precede calling HidD_SetFeature with
                '  a call to CreateFile, using the GENERIC_WRITE
                ' flag, or set GENERIC_WRITE in double-buffering code. 
                '
                ' Follow calling HidD_SetFeature with
                '  a call to CloseHandle(). 
                '
                ' Unbuffered double buffering enables re-writing 
                '  to the device while the handle is open for GENERIC_WRITE.
                ' Buffered double buffering enables only one write 
                '  before the handle closes and automatically 
                '         aborts the pending IRP.
                ' Buffered double buffering is the default.
                '
                ' Reference:
                '  Walter Oney, "Programming the Microsoft Windows 
                '  Driver Model," Second Edition, p. 554.
                '
                ' ***

                ' ***
                ' API function: HidD_SetFeature

                ' Attempts to send a Feature report to the device.

                ' Accepts: 
                '   A handle to the device.
                '   A pointer to a buffer containing the report ID and report data.
                '   The size of the buffer.

                ' Returns: true on success, false on failure.

                ' Also see WriteFile.

                ' ***

                Result = OutFeatureReport.Write(OutFeatureReportBuffer, m_iHIDHandle)

                If Result Then

                    RaiseEvent Message("A Feature report has been written.")
                    RaiseEvent Message(" Feature Report ID: " & CStr(OutFeatureReportBuffer(0)))
                    RaiseEvent Message(" Feature Report Data:")

                    RaiseEvent Message(" Feature Report ID: " & CStr(OutFeatureReportBuffer(0)))
                    RaiseEvent Message(" Feature Report Data:")

                    For iIndex = 1 To UBound(OutFeatureReportBuffer)

                        ' Pads to two hex digits, so 10 prints as "0A" and 200 as "C8".
                        If Len(Hex(OutFeatureReportBuffer(iIndex))) < 2 Then

                            szBytes = "0" & Hex(OutFeatureReportBuffer(iIndex))

                        Else

                            'Two hex characters
                            szBytes = Hex(OutFeatureReportBuffer(iIndex))

                        End If

                        RaiseEvent Message(" " & szBytes)

                        RaiseEvent Message(" " & szBytes)

                    Next iIndex

                Else

                    RaiseEvent Message("The attempt to write a Feature report has failed.")

                End If

                '  Read a Feature report. 
                '   The first byte is the report number to read
                '   or 0x0 if the device does not use numbered reports.
                If m_objHID.Capabilities.FeatureReportByteLength > 0 Then ReDim ReadValues(m_objHID.Capabilities.FeatureReportByteLength - 1)

                Call InFeatureReport.Read( _
                    m_iReadHandle, m_iHIDHandle, m_iWriteHandle, m_bDeviceDetected, ReadValues, Result)


                If Result Then

                    RaiseEvent Message("A Feature report has been read.")

                    RaiseEvent Message(" Feature Report ID: " & CStr(ReadValues(0)))
                    RaiseEvent Message(" Feature Report Data:")

                    RaiseEvent Message(" Feature Report ID: " & CStr(ReadValues(0)))
                    RaiseEvent Message(" Feature Report Data:")

                    ' Display the data that was read.
                    m_szBytesReceived = ""
                    For iIndex = 1 To UBound(ReadValues)

                        If Len(Hex(ReadValues(iIndex))) < 2 Then

                            szBytes = "0" & Hex(ReadValues(iIndex))

                        Else

                            'Two hex characters
                            szBytes = Hex(ReadValues(iIndex))

                        End If

                        RaiseEvent Message(" " & szBytes)

                        RaiseEvent Message(" " & szBytes)

                        ' Feature data is stored as one hex pair per line, for example "01" &
                        ' vbCrLf & "81" & vbCrLf. No Incoming event is raised for Feature reports.
                        m_szBytesReceived += szBytes + vbCrLf

                    Next iIndex

                Else

                    RaiseEvent Message("The attempt to read a Feature report has failed.")

                End If

            Else

                RaiseEvent Message("The HID doesn't have a Feature report.")

            End If

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Writes one Output report, then reads one Input report. When an Input report is read
    ''' successfully, the decoded card text is raised through Incoming.
    ''' </summary>
    Private Sub ExchangeInputAndOutputReports()

        Try

            'Exchange Input and Output reports with the device.

            ' Assumes: 
            '       the device has been detected,
            '       the handles have been created, and
            '       the device has an Input or Output report.

            Dim szBytes As String
            Dim iIndex As Integer
            Dim InputReportBuffer() As Byte
            Dim OutputReportBuffer() As Byte
            Dim Result As Boolean

            ' Is there a device to communicate with,
            ' and is it an allowed device?

            Result = False

            ' Handles are invalid if the attached device is a system mouse or keyboard.
            RaiseEvent Message("ExchangeInputAndOutputReports.  Read Handle: " + m_iReadHandle.ToString + " Write Handle:" + m_iWriteHandle.ToString)

            ' Both handles must differ from INVALID_HANDLE_VALUE. This test does not detect
            ' handles that were never opened and are still 0.
            If (Not (m_iReadHandle = INVALID_HANDLE_VALUE)) And Not (m_iWriteHandle = INVALID_HANDLE_VALUE) Then

                ' ***
                '  Get an Output report.
                '  Use Control transfers to send Output reports if the 
                ' HID has no Interrupt OUT Endpoint.
                '
                ' If the HID has an Interrupt OUT Endpoint, the HID client 
                ' or HID minidriver sends Output reports using an Interrupt 
                ' transfer. In windows, WriteFile generates the transfer.
                ' ***


                ' The first byte is the report number.

                If m_objHID.Capabilities.OutputReportByteLength > 0 Then
                    ' The buffer length equals OutputReportByteLength, and byte 0 is the report
                    ' ID.
                    ReDim OutputReportBuffer(m_objHID.Capabilities.OutputReportByteLength - 1)
                    OutputReportBuffer(0) = 0

                    ' Place data in the Output report buffer.  
                    OutputReportBuffer(1) = m_byte0
                    If UBound(OutputReportBuffer) > 1 Then OutputReportBuffer(2) = m_byte1


                    ' Write an Output report

                    If m_bUseControlTransfersOnly Then

                        ' 2. Transfer the report in a control transfer on endpoint zero. Use this method if 
                        ' the HID has no Interrupt OUT Endpoint.
                        ' 
                        ' The host may change values in the buffer, for example, to record timeouts
                        ' or to report errors detected by transfer functions.
                        ' ***

                        Dim OutputReportViaControlTransfer As New clsHID.OutputReportViaControlTransfer

                        Result = OutputReportViaControlTransfer.Write(OutputReportBuffer, m_iWriteHandle)

                    Else

                        ' 3. Call WriteFile to send the report in an Interrupt OUT Transfer.
                        ' Use this method if the HID has an Interrupt OUT Endpoint.


                        Dim OutputReport As New clsHID.OutputReport

                        Result = OutputReport.Write(OutputReportBuffer, m_iWriteHandle)


                    End If

                    If Result Then

                        ' The report was successfully transferred to the device. 

                        RaiseEvent Message("An Output report has been written.")

                        RaiseEvent Message(" Output Report ID: " & CStr(OutputReportBuffer(0)))
                        RaiseEvent Message(" Output Report Data:")
                        ' Any earlier card text is cleared as soon as an Output report is written.
                        m_szBytesReceived = ""
                        ' This loop reads fixed indexes 1 and 2, so the Output report must be at
                        ' least three bytes. A shorter buffer throws here, the Catch reports the
                        ' exception, and the Input report read below is skipped.
                        For iIndex = 1 To 2 ' for writer device only

                            If Len(Hex(OutputReportBuffer(iIndex))) < 2 Then

                                szBytes = "0" & Hex(OutputReportBuffer(iIndex))

                            Else

                                'Two hex characters
                                szBytes = Hex(OutputReportBuffer(iIndex))

                            End If
                            RaiseEvent Message(" Output Report ID: " & CStr(OutputReportBuffer(0)))
                            RaiseEvent Message(" Output Report Data:")

                            RaiseEvent Message(" " & szBytes)

                            RaiseEvent Message(" " & szBytes)

                        Next iIndex

                    Else

                        ' Neither method of transferring an Output report to the device worked.

                        RaiseEvent Message("The attempt to write an Output report has failed.")

                        ' Possible causes include the device has been unplugged, the host or 
                        '  device driver failed, or the device failed.


                    End If

                Else

                    ' 0 means the HID doesn't have an Output report
                    ' or an error occurred in getting the report length.

                    RaiseEvent Message("The HID doesn't have an Output report.")

                End If

                ' Get an Input report.

                Result = False ' reset

                ' Use control transfers to get Input reports if the 
                ' HID has no Interrupt IN Endpoint.

                If m_objHID.Capabilities.InputReportByteLength > 0 Then

                    ' The buffer size must equal InputReportByteLength.

                    ReDim InputReportBuffer(m_objHID.Capabilities.InputReportByteLength - 1)

                    'Read an Input report

                    If m_bUseControlTransfersOnly Then

                        Dim InputReportViaControlTransfer As New clsHID.InputReportViaControlTransfer

                        InputReportViaControlTransfer.Read( _
                            m_iReadHandle, m_iHIDHandle, m_iWriteHandle, m_bDeviceDetected, InputReportBuffer, Result)
                        RaiseEvent Message("    clsHID.InputReportViaControlTransfer.Read Result:" + Result.ToString)
                        RaiseEvent Message("        m_iReadHandle:" + m_iReadHandle.ToString)
                        RaiseEvent Message("        m_iHIDHandle:" + m_iHIDHandle.ToString)
                        RaiseEvent Message("        m_iWriteHandle:" + m_iWriteHandle.ToString)
                        RaiseEvent Message("        m_bDeviceDetected:" + m_bDeviceDetected.ToString)
                        ' ToString on a Byte array gives the type name, not the buffer contents.
                        RaiseEvent Message("        InputReportBuffer:" + InputReportBuffer.ToString)

                        If Result Then

                            RaiseEvent Message("An Input report has been read.")

                            RaiseEvent Message(" Input Report ID: " & CStr(InputReportBuffer(0)))
                            RaiseEvent Message(" Input Report Data:")

                            RaiseEvent Message(" Input Report ID: " & CStr(InputReportBuffer(0)))
                            RaiseEvent Message(" Input Report Data:")

                            m_szBytesReceived = ""
                            Dim message1Index As Integer = 0
                            For iIndex = 1 To UBound(InputReportBuffer)
                                ' message1Index ends at the last '%' among bytes 1 to the end,
                                ' because later matches overwrite earlier ones. If no '%' is
                                ' present it stays 0, and the decode below then starts at byte 0,
                                ' the report ID.
                                If Chr(InputReportBuffer(iIndex)) = "%" Then
                                    message1Index = iIndex
                                End If
                                If Len(Hex(InputReportBuffer(iIndex))) < 2 Then

                                    szBytes = "0" & Hex(InputReportBuffer(iIndex))

                                Else

                                    'Two hex characters
                                    szBytes = Hex(InputReportBuffer(iIndex))

                                End If

                                RaiseEvent Message(" " & szBytes & " " & Chr(InputReportBuffer(iIndex)))

                                m_szBytesReceived += Chr(InputReportBuffer(iIndex))

                            Next iIndex

                            Dim u7 As New System.Text.UTF7Encoding
                            ' Same decode as below: it runs from message1Index to the end of the
                            ' buffer.
                            m_szBytesReceived = u7.GetString(InputReportBuffer, message1Index, InputReportBuffer.Length - message1Index)
                            RaiseEvent Incoming(m_szBytesReceived)

                        Else

                            RaiseEvent Message("The attempt to read an Input report has failed.")

                        End If

                    Else

                        ' This path has no result handling of its own. The shared block below
                        ' reports the outcome and raises Incoming.
                        Dim InputReport As New clsHID.InputReport

                        InputReport.Read( _
                            m_iReadHandle, m_iHIDHandle, m_iWriteHandle, m_bDeviceDetected, InputReportBuffer, Result)

                        RaiseEvent Message("    clsHID.InputReport.Read Result:" + Result.ToString)
                        RaiseEvent Message("        m_iReadHandle:" + m_iReadHandle.ToString)
                        RaiseEvent Message("        m_iHIDHandle:" + m_iHIDHandle.ToString)
                        RaiseEvent Message("        m_iWriteHandle:" + m_iWriteHandle.ToString)
                        RaiseEvent Message("        m_bDeviceDetected:" + m_bDeviceDetected.ToString)
                        RaiseEvent Message("        InputReportBuffer:" + InputReportBuffer.ToString)

                    End If

                    ' On the control-transfer path Result is still True from the block above, so
                    ' this block runs again on the same buffer and Incoming is raised a second
                    ' time with the same text.
                    If Result Then

                        RaiseEvent Message("An Input report has been read.")

                        RaiseEvent Message(" Input Report ID: " & CStr(InputReportBuffer(0)))
                        RaiseEvent Message(" Input Report Data:")

                        RaiseEvent Message(" Input Report ID: " & CStr(InputReportBuffer(0)))
                        RaiseEvent Message(" Input Report Data:")

                        ' Display the data received

                        ' This code is generic, no interpretation of value
                        m_szBytesReceived = ""
                        Dim message1Index As Integer = 0
                        For iIndex = 1 To UBound(InputReportBuffer)
                            If Chr(InputReportBuffer(iIndex)) = "%" Then
                                message1Index = iIndex
                            End If
                            If Len(Hex(InputReportBuffer(iIndex))) < 2 Then

                                szBytes = "0" & Hex(InputReportBuffer(iIndex))

                            Else

                                'Two hex characters
                                szBytes = Hex(InputReportBuffer(iIndex))

                            End If

                            RaiseEvent Message(" " & szBytes & " " & Chr(InputReportBuffer(iIndex)))

                            ' This character-by-character text is replaced by the UTF-7 decode
                            ' below. Only the decoded text reaches Incoming.
                            m_szBytesReceived += Chr(InputReportBuffer(iIndex))

                        Next iIndex

                        'This app wil fail if message doesn't start with a % as the end of message character is 25 decimal or 19 hex. Bad decision by application developer!'
                        'An alternative to searching for a non-existant start char is to record the time or ByteReceived, set a Boolean flag to true and 
                        '   Place the substring in a byte array here, initialising it to zero.
                        '   Continue filling the byte array until the end of message character is received or timeout occurs.
                        '   Parse the byte array as the complete message, set the boolean to false and finally send the message off to the Plugin as an event.
                        Dim u7 As New System.Text.UTF7Encoding
                        ' Decodes from the '%' to the end of the buffer, so any trailing bytes are
                        ' part of the text. For example, the buffer {0, '%', 'A', 'B'} gives
                        ' message1Index 1, a count of 3 and the text "%AB". The decoding is UTF-7,
                        ' so a '+' byte opens a shifted sequence instead of standing for itself.
                        Dim output As String = u7.GetString(InputReportBuffer, message1Index, InputReportBuffer.Length - message1Index)
                        m_szBytesReceived = output
                        RaiseEvent Incoming(m_szBytesReceived)

                    Else

                        RaiseEvent Message("The attempt to read an Input report has failed.")

                        ' Possible causes include the device has been unplugged, the host or 
                        ' device driver failed, or the device failed.

                    End If

                Else

                    ' 0 means the HID doesn't have an Input report.
                    ' or an error occurred in getting the report length.

                    RaiseEvent Message("No attempt to read an Input report was made.")
                    RaiseEvent Message("The HID doesn't have an Input report.")

                End If

            Else

                RaiseEvent Message("Invalid handle. The device is probably a system mouse or keyboard.")

                RaiseEvent Message("No attempt to write an Output report or read an Input report was made.")

            End If

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Closes only handles that are nonzero, then stops notifications. The fields are not reset to
    ''' zero, and m_bDeviceDetected keeps its value, so a later ReadAndWriteToDevice will not search
    ''' again.
    ''' </summary>
    Public Sub Dispose()


        Try
            ' Close open handles to the device.
            If m_iHIDHandle <> 0 Then

                modFileIOApiDeclarations.CloseHandle(m_iHIDHandle)

            End If

            If m_iReadHandle <> 0 Then

                modFileIOApiDeclarations.CloseHandle(m_iReadHandle)

            End If

            If m_iWriteHandle <> 0 Then

                modFileIOApiDeclarations.CloseHandle(m_iWriteHandle)

            End If

            ' Stop receiving notifications
            m_objDeviceManagement.StopReceivingDeviceNotifications(m_hDeviceNotificationHandle)

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Sets the driver's input buffer count on the attribute handle, then reads it back through
    ''' GetInputReportBufferSize. Exceptions are reported through Message and are not passed to the
    ''' caller.
    ''' </summary>
    Private Sub SetInputReportBufferSize()

        Try

            ' Change the value of NumberOfInputBuffers. This is a decimal number.
            ' Get the current value for NumberOfInputBuffers. The default is 32.
            ' The HID client and the HID minidriver can use NumberOfInputBuffers.

            ' Note: More input reports = more memory consumed by the HID class
            ' to store the input reports.
            Dim NumberOfInputBuffers As Integer
            ' With the default of 2048, the driver may hold up to 2048 unread reports instead of
            ' the default 32.
            NumberOfInputBuffers = m_iInputReportBufferSize
            m_objHID.SetNumberOfInputBuffers(m_iHIDHandle, NumberOfInputBuffers)

            GetInputReportBufferSize()

        Catch ex As Exception

            RaiseEvent Message(ex.Message)

        End Try

    End Sub

End Class
